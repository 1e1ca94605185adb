/*
 * Maps rows of the VendorInvoiceAllChargeSummary table to serializable objects that pair invoice
 * identity fields with cost amounts split into US and Foreign columns. Each property uses a
 * backing field, a Column attribute and a setter that calls the inherited MarkColumnModified with
 * the same name. The class computes nothing: US_Total_Cost and Foreign_Total_Cost are stored as
 * read, not derived here from the call record, recurring and one-time figures. No primary key is
 * declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorInvoiceAllChargeSummary")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceAllChargeSummary : CairsDBRecord<VendorInvoiceAllChargeSummary>
    {
        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// VendorInvoiceGUID is nullable here, while VendorImportedVendorCallTotal declares it
        /// non-nullable. Matching the two needs a null check on this side.
        /// </summary>
        private System.Guid? _VendorInvoiceGUID;
        [Column("VendorInvoiceGUID")]
        public System.Guid? VendorInvoiceGUID
        {
            get { return _VendorInvoiceGUID; }
            set { _VendorInvoiceGUID = value; MarkColumnModified("VendorInvoiceGUID"); }
        }

        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        private System.DateTime? _Invoice_Date;
        [Column("Invoice_Date")]
        public System.DateTime? Invoice_Date
        {
            get { return _Invoice_Date; }
            set { _Invoice_Date = value; MarkColumnModified("Invoice_Date"); }
        }

        /// <summary>
        /// Bill_From_Date and Bill_To_Date are non-nullable, unlike Invoice_Date, so they always
        /// hold a DateTime and start at DateTime.MinValue on a new object. Nothing here checks that
        /// the from date precedes the to date.
        /// </summary>
        private System.DateTime _Bill_From_Date;
        [Column("Bill_From_Date")]
        public System.DateTime Bill_From_Date
        {
            get { return _Bill_From_Date; }
            set { _Bill_From_Date = value; MarkColumnModified("Bill_From_Date"); }
        }

        private System.DateTime _Bill_To_Date;
        [Column("Bill_To_Date")]
        public System.DateTime Bill_To_Date
        {
            get { return _Bill_To_Date; }
            set { _Bill_To_Date = value; MarkColumnModified("Bill_To_Date"); }
        }

        /// <summary>
        /// Fiscal_Year is text while Billing_Month is a nullable int. The class neither parses the
        /// year nor checks that the month lies in any range.
        /// </summary>
        private string _Fiscal_Year;
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }

        private int? _Billing_Month;
        [Column("Billing_Month")]
        public int? Billing_Month
        {
            get { return _Billing_Month; }
            set { _Billing_Month = value; MarkColumnModified("Billing_Month"); }
        }

        /// <summary>
        /// Costs come in US and Foreign pairs for call records, recurring charges, one-time charges
        /// and totals, eight nullable decimals in all. A null is distinct from a stored 0.
        /// </summary>
        private decimal? _US_Call_Record_Cost;
        [Column("US_Call_Record_Cost")]
        public decimal? US_Call_Record_Cost
        {
            get { return _US_Call_Record_Cost; }
            set { _US_Call_Record_Cost = value; MarkColumnModified("US_Call_Record_Cost"); }
        }

        private decimal? _Foreign_Call_Record_Cost;
        [Column("Foreign_Call_Record_Cost")]
        public decimal? Foreign_Call_Record_Cost
        {
            get { return _Foreign_Call_Record_Cost; }
            set { _Foreign_Call_Record_Cost = value; MarkColumnModified("Foreign_Call_Record_Cost"); }
        }

        private decimal? _US_Recurring_Cost;
        [Column("US_Recurring_Cost")]
        public decimal? US_Recurring_Cost
        {
            get { return _US_Recurring_Cost; }
            set { _US_Recurring_Cost = value; MarkColumnModified("US_Recurring_Cost"); }
        }

        private decimal? _Foreign_Recurring_Cost;
        [Column("Foreign_Recurring_Cost")]
        public decimal? Foreign_Recurring_Cost
        {
            get { return _Foreign_Recurring_Cost; }
            set { _Foreign_Recurring_Cost = value; MarkColumnModified("Foreign_Recurring_Cost"); }
        }

        private decimal? _US_One_Time_Cost;
        [Column("US_One_Time_Cost")]
        public decimal? US_One_Time_Cost
        {
            get { return _US_One_Time_Cost; }
            set { _US_One_Time_Cost = value; MarkColumnModified("US_One_Time_Cost"); }
        }

        private decimal? _Foreign_One_Time_Cost;
        [Column("Foreign_One_Time_Cost")]
        public decimal? Foreign_One_Time_Cost
        {
            get { return _Foreign_One_Time_Cost; }
            set { _Foreign_One_Time_Cost = value; MarkColumnModified("Foreign_One_Time_Cost"); }
        }

        /// <summary>
        /// Each total is its own column, so a US total of 100.00 is kept as stored even if the
        /// three US parts are 40, 30 and 20. Code that needs the figures to agree must compare them
        /// itself.
        /// </summary>
        private decimal? _US_Total_Cost;
        [Column("US_Total_Cost")]
        public decimal? US_Total_Cost
        {
            get { return _US_Total_Cost; }
            set { _US_Total_Cost = value; MarkColumnModified("US_Total_Cost"); }
        }

        private decimal? _Foreign_Total_Cost;
        [Column("Foreign_Total_Cost")]
        public decimal? Foreign_Total_Cost
        {
            get { return _Foreign_Total_Cost; }
            set { _Foreign_Total_Cost = value; MarkColumnModified("Foreign_Total_Cost"); }
        }
    }
}
