/*
 * Maps one row of the table named VendorInvoiceDiscrepancyTransferHistory onto a record object.
 * Each property keeps its value in a private field, and its setter then passes the column name to
 * MarkColumnModified. A row pairs invoice identity (vendor, number, date) with a transferred
 * discrepancy amount, an optional foreign-currency amount and three optional billing dates.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorInvoiceDiscrepancyTransferHistory")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceDiscrepancyTransferHistory : CairsDBRecord<VendorInvoiceDiscrepancyTransferHistory>
    {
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
        /// Invoice_Date is non-nullable and reads as DateTime.MinValue until it is assigned.
        /// </summary>
        private System.DateTime _Invoice_Date;
        [Column("Invoice_Date")]
        public System.DateTime Invoice_Date
        {
            get { return _Invoice_Date; }
            set { _Invoice_Date = value; MarkColumnModified("Invoice_Date"); }
        }

        /// <summary>
        /// Discrepancy_Transfer_Amount is non-nullable and reads as 0 until set, while the
        /// foreign-currency amount below is nullable. A row can therefore show 0 here with null
        /// there, and no setter ties the two amounts together.
        /// </summary>
        private decimal _Discrepancy_Transfer_Amount;
        [Column("Discrepancy_Transfer_Amount")]
        public decimal Discrepancy_Transfer_Amount
        {
            get { return _Discrepancy_Transfer_Amount; }
            set { _Discrepancy_Transfer_Amount = value; MarkColumnModified("Discrepancy_Transfer_Amount"); }
        }

        private decimal? _Foreign_Currency_Discrepancy_Transfer_Amount;
        [Column("Foreign_Currency_Discrepancy_Transfer_Amount")]
        public decimal? Foreign_Currency_Discrepancy_Transfer_Amount
        {
            get { return _Foreign_Currency_Discrepancy_Transfer_Amount; }
            set { _Foreign_Currency_Discrepancy_Transfer_Amount = value; MarkColumnModified("Foreign_Currency_Discrepancy_Transfer_Amount"); }
        }

        /// <summary>
        /// The three billing dates are nullable and independent; any of them may be null. No
        /// ordering is enforced between Billing_Start_Date and Billing_End_Date.
        /// </summary>
        private System.DateTime? _Bill_Creation_Date;
        [Column("Bill_Creation_Date")]
        public System.DateTime? Bill_Creation_Date
        {
            get { return _Bill_Creation_Date; }
            set { _Bill_Creation_Date = value; MarkColumnModified("Bill_Creation_Date"); }
        }

        private System.DateTime? _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime? Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        private System.DateTime? _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime? Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }
    }
}
