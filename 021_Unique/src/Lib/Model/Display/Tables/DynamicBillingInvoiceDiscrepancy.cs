/*
 * Maps rows of the DynamicBillingInvoiceDiscrepancies table to objects. Each one pairs an
 * invoice's identifying fields with its total and a discrepancy amount, each amount also kept in a
 * nullable foreign-currency form. Setters report their column to MarkColumnModified after storing
 * the value, and no constructor or key attribute is declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The table name is plural while the class is singular. No PrimaryKey attribute is declared
    /// even though a GUID column exists.
    /// </summary>
    [Serializable]
    [TableName("DynamicBillingInvoiceDiscrepancies")]
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicBillingInvoiceDiscrepancy : CairsDBRecord<DynamicBillingInvoiceDiscrepancy>
    {
        /// <summary>
        /// No constructor assigns this, unlike the classes keyed by GUID, so callers must set it
        /// themselves.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        /// <summary>
        /// Invoice_Date and Payment_Due_Date are non-nullable, so both read DateTime.MinValue until
        /// assigned. No ordering between them is checked here.
        /// </summary>
        private System.DateTime _Invoice_Date;
        [Column("Invoice_Date")]
        public System.DateTime Invoice_Date
        {
            get { return _Invoice_Date; }
            set { _Invoice_Date = value; MarkColumnModified("Invoice_Date"); }
        }

        private System.DateTime _Payment_Due_Date;
        [Column("Payment_Due_Date")]
        public System.DateTime Payment_Due_Date
        {
            get { return _Payment_Due_Date; }
            set { _Payment_Due_Date = value; MarkColumnModified("Payment_Due_Date"); }
        }

        private string _Customer_Number;
        [Column("Customer_Number")]
        public string Customer_Number
        {
            get { return _Customer_Number; }
            set { _Customer_Number = value; MarkColumnModified("Customer_Number"); }
        }

        /// <summary>
        /// Both base-currency amounts are non-nullable decimals, so they default to 0. The class
        /// does not check how the two relate.
        /// </summary>
        private decimal _Total_Invoice_Amount;
        [Column("Total_Invoice_Amount")]
        public decimal Total_Invoice_Amount
        {
            get { return _Total_Invoice_Amount; }
            set { _Total_Invoice_Amount = value; MarkColumnModified("Total_Invoice_Amount"); }
        }

        private decimal _Discrepancy_Transfer_Amount;
        [Column("Discrepancy_Transfer_Amount")]
        public decimal Discrepancy_Transfer_Amount
        {
            get { return _Discrepancy_Transfer_Amount; }
            set { _Discrepancy_Transfer_Amount = value; MarkColumnModified("Discrepancy_Transfer_Amount"); }
        }

        /// <summary>
        /// The foreign-currency counterparts are nullable, so a null here can stand beside a
        /// non-null base amount.
        /// </summary>
        private decimal? _Foreign_Currency_Total_Invoice_Amount;
        [Column("Foreign_Currency_Total_Invoice_Amount")]
        public decimal? Foreign_Currency_Total_Invoice_Amount
        {
            get { return _Foreign_Currency_Total_Invoice_Amount; }
            set { _Foreign_Currency_Total_Invoice_Amount = value; MarkColumnModified("Foreign_Currency_Total_Invoice_Amount"); }
        }

        private decimal? _Foreign_Currency_Discrepancy_Transfer_Amount;
        [Column("Foreign_Currency_Discrepancy_Transfer_Amount")]
        public decimal? Foreign_Currency_Discrepancy_Transfer_Amount
        {
            get { return _Foreign_Currency_Discrepancy_Transfer_Amount; }
            set { _Foreign_Currency_Discrepancy_Transfer_Amount = value; MarkColumnModified("Foreign_Currency_Discrepancy_Transfer_Amount"); }
        }

        /// <summary>
        /// Both references are non-nullable Guids, unlike the nullable Guids on
        /// DynamicBillingImportedCall, so every row must supply a value for each.
        /// </summary>
        private System.Guid _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        private System.Guid _VendorGUID;
        [Column("VendorGUID")]
        public System.Guid VendorGUID
        {
            get { return _VendorGUID; }
            set { _VendorGUID = value; MarkColumnModified("VendorGUID"); }
        }
    }
}
