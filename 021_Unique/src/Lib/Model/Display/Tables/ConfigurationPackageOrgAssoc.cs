/*
 * Holds one row of ConfigurationPackageOrgAssoc, pairing a package GUID with an organization GUID
 * under a row key of its own.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConfigurationPackageOrgAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfigurationPackageOrgAssoc : CairsDBRecord<ConfigurationPackageOrgAssoc>
    {
        /// <summary>
        /// The key is declared with AutoIncrement false, so the database is not relied on to supply
        /// it. The constructor assigns a fresh GUID through the setter, which also marks that
        /// column modified on every new instance.
        /// </summary>
        public ConfigurationPackageOrgAssoc()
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

        private System.Guid _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }
    }
}
