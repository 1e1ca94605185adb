/*
 * Holds one row of ConfigurationPackageSiteAssoc, linking a package GUID to a site GUID under a
 * separate row key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConfigurationPackageSiteAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfigurationPackageSiteAssoc : CairsDBRecord<ConfigurationPackageSiteAssoc>
    {
        /// <summary>
        /// The row key is not auto-incremented, so each new instance gets a fresh GUID here. Going
        /// through the setter means the key column is already marked modified when the constructor
        /// returns.
        /// </summary>
        public ConfigurationPackageSiteAssoc()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _PackageGUID;
        [Column("PackageGUID")]
        public System.Guid PackageGUID
        {
            get { return _PackageGUID; }
            set { _PackageGUID = value; MarkColumnModified("PackageGUID"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }
    }
}
