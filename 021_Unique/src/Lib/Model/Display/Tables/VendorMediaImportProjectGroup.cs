/*
 * Joins a project GUID and a template GUID under the group's own GUID. Every setter stores the
 * value and then reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No PrimaryKey attribute and no constructor are declared, so a new instance keeps Guid.Empty
    /// in GUID until a caller assigns one.
    /// </summary>
    [Serializable]
    [TableName("VendorMediaImportProjectGroup")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportProjectGroup : CairsDBRecord<VendorMediaImportProjectGroup>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _VendorMediaImportProjectGUID;
        [Column("VendorMediaImportProjectGUID")]
        public System.Guid VendorMediaImportProjectGUID
        {
            get { return _VendorMediaImportProjectGUID; }
            set { _VendorMediaImportProjectGUID = value; MarkColumnModified("VendorMediaImportProjectGUID"); }
        }

        private System.Guid _VendorMediaImportTemplateGUID;
        [Column("VendorMediaImportTemplateGUID")]
        public System.Guid VendorMediaImportTemplateGUID
        {
            get { return _VendorMediaImportTemplateGUID; }
            set { _VendorMediaImportTemplateGUID = value; MarkColumnModified("VendorMediaImportTemplateGUID"); }
        }
    }
}
