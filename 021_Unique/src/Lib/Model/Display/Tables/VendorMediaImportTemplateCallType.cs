/*
 * Pairs a template GUID with a CallTypeGUID and keeps the Imported_Call_Type text beside them.
 * Each setter stores the value and then passes its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No PrimaryKey attribute and no constructor are declared, so GUID defaults to Guid.Empty
    /// until it is assigned.
    /// </summary>
    [Serializable]
    [TableName("VendorMediaImportTemplateCallType")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportTemplateCallType : CairsDBRecord<VendorMediaImportTemplateCallType>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _VendorMediaImportTemplateGUID;
        [Column("VendorMediaImportTemplateGUID")]
        public System.Guid VendorMediaImportTemplateGUID
        {
            get { return _VendorMediaImportTemplateGUID; }
            set { _VendorMediaImportTemplateGUID = value; MarkColumnModified("VendorMediaImportTemplateGUID"); }
        }

        private System.Guid _CallTypeGUID;
        [Column("CallTypeGUID")]
        public System.Guid CallTypeGUID
        {
            get { return _CallTypeGUID; }
            set { _CallTypeGUID = value; MarkColumnModified("CallTypeGUID"); }
        }

        /// <summary>
        /// Imported_Call_Type is a string and may be null or empty. Nothing in this class trims,
        /// normalizes or compares it.
        /// </summary>
        private string _Imported_Call_Type;
        [Column("Imported_Call_Type")]
        public string Imported_Call_Type
        {
            get { return _Imported_Call_Type; }
            set { _Imported_Call_Type = value; MarkColumnModified("Imported_Call_Type"); }
        }
    }
}
