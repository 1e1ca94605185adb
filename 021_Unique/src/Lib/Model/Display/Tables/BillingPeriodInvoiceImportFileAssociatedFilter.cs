/*
 * Maps one row of BillingPeriodInvoiceImportFileAssociatedFilters to an object. The row links an
 * import-file record by its GUID to another record's GUID, and FilterType holds a byte. As with
 * the other key-bearing tables, the constructor assigns a new GUID through the setter. Each setter
 * reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingPeriodInvoiceImportFileAssociatedFilters")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingPeriodInvoiceImportFileAssociatedFilter : CairsDBRecord<BillingPeriodInvoiceImportFileAssociatedFilter>
    {
        public BillingPeriodInvoiceImportFileAssociatedFilter()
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

        private System.Guid _BillingPeriodInvoiceImportFileGUID;
        [Column("BillingPeriodInvoiceImportFileGUID")]
        public System.Guid BillingPeriodInvoiceImportFileGUID
        {
            get { return _BillingPeriodInvoiceImportFileGUID; }
            set { _BillingPeriodInvoiceImportFileGUID = value; MarkColumnModified("BillingPeriodInvoiceImportFileGUID"); }
        }

        /// <summary>
        /// The setter accepts any byte from 0 to 255 without checking it.
        /// </summary>
        private byte _FilterType;
        [Column("FilterType")]
        public byte FilterType
        {
            get { return _FilterType; }
            set { _FilterType = value; MarkColumnModified("FilterType"); }
        }

        /// <summary>
        /// Both link GUIDs are non-nullable, so neither can be null on this object. The constructor
        /// leaves both unset, which means a caller has to assign them.
        /// </summary>
        private System.Guid _AssociatedGUID;
        [Column("AssociatedGUID")]
        public System.Guid AssociatedGUID
        {
            get { return _AssociatedGUID; }
            set { _AssociatedGUID = value; MarkColumnModified("AssociatedGUID"); }
        }
    }
}
