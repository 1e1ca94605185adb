/*
 * Holds one row of ConfigurationPackageSetAssoc, linking a package GUID to a set template GUID,
 * with each row under its own GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConfigurationPackageSetAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfigurationPackageSetAssoc : CairsDBRecord<ConfigurationPackageSetAssoc>
    {
        /// <summary>
        /// Because the key is declared with AutoIncrement false, a new GUID is created here rather
        /// than left for the database. Assigning it through the setter marks the GUID column
        /// modified before any other property is set.
        /// </summary>
        public ConfigurationPackageSetAssoc()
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

        private System.Guid _SetTemplateGUID;
        [Column("SetTemplateGUID")]
        public System.Guid SetTemplateGUID
        {
            get { return _SetTemplateGUID; }
            set { _SetTemplateGUID = value; MarkColumnModified("SetTemplateGUID"); }
        }
    }
}
