/*
 * Maps one row of the VendorInvoiceImportFileAssociatedFilters table through NPoco attributes,
 * pairing an import-file GUID with an associated GUID and a byte FilterType. Each setter stores
 * the value first and then passes its column name to MarkColumnModified in the CairsDBRecord base.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorInvoiceImportFileAssociatedFilters")]
    [PrimaryKey("AssociatedGUID,VendorInvoiceImportFileGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceImportFileAssociatedFilter : CairsDBRecord<VendorInvoiceImportFileAssociatedFilter>
    {
        private System.Guid _VendorInvoiceImportFileGUID;
        [Column("VendorInvoiceImportFileGUID")]
        public System.Guid VendorInvoiceImportFileGUID
        {
            get { return _VendorInvoiceImportFileGUID; }
            set { _VendorInvoiceImportFileGUID = value; MarkColumnModified("VendorInvoiceImportFileGUID"); }
        }

        /// <summary>
        /// Any byte from 0 to 255 is accepted, and the class gives the codes no meaning.
        /// </summary>
        private byte _FilterType;
        [Column("FilterType")]
        public byte FilterType
        {
            get { return _FilterType; }
            set { _FilterType = value; MarkColumnModified("FilterType"); }
        }

        private System.Guid _AssociatedGUID;
        [Column("AssociatedGUID")]
        public System.Guid AssociatedGUID
        {
            get { return _AssociatedGUID; }
            set { _AssociatedGUID = value; MarkColumnModified("AssociatedGUID"); }
        }
    }
}
