/*
 * Maps the VendorInvoiceStatus table, keyed on GUID with AutoIncrement off, so the key value comes
 * from the object rather than from the database.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorInvoiceStatus")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceStatus : CairsDBRecord<VendorInvoiceStatus>
    {
        /// <summary>
        /// The constructor assigns a fresh Guid through the setter, so each new instance already
        /// has a unique key and GUID is marked modified; rows read by the mapper then overwrite it
        /// with the stored key.
        /// </summary>
        public VendorInvoiceStatus()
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

        private string _Vendor_Invoice_Status;
        [Column("Vendor_Invoice_Status")]
        public string Vendor_Invoice_Status
        {
            get { return _Vendor_Invoice_Status; }
            set { _Vendor_Invoice_Status = value; MarkColumnModified("Vendor_Invoice_Status"); }
        }
    }
}
