/*
 * Maps a row of VendorMediaImportCallTypeList, which pairs an Import_Call_Type name with a
 * UCE_Call_Type name. It also carries the Guids of an import template and a call type, plus an
 * optional type-of-service Guid. Each setter stores its value and then calls MarkColumnModified
 * with the column name; no primary key or constructor is declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorMediaImportCallTypeList")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportCallTypeList : CairsDBRecord<VendorMediaImportCallTypeList>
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

        private string _Import_Call_Type;
        [Column("Import_Call_Type")]
        public string Import_Call_Type
        {
            get { return _Import_Call_Type; }
            set { _Import_Call_Type = value; MarkColumnModified("Import_Call_Type"); }
        }

        private string _UCE_Call_Type;
        [Column("UCE_Call_Type")]
        public string UCE_Call_Type
        {
            get { return _UCE_Call_Type; }
            set { _UCE_Call_Type = value; MarkColumnModified("UCE_Call_Type"); }
        }

        /// <summary>
        /// TypeOfServiceGUID is the only nullable Guid here, so a row can leave it null, while the
        /// other three Guids default to Guid.Empty when unset.
        /// </summary>
        private System.Guid? _TypeOfServiceGUID;
        [Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID
        {
            get { return _TypeOfServiceGUID; }
            set { _TypeOfServiceGUID = value; MarkColumnModified("TypeOfServiceGUID"); }
        }
    }
}
