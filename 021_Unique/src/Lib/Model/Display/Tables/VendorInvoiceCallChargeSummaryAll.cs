/*
 * Holds one row of the VendorInvoiceCallChargeSummaryAll table, with invoice, vendor, number and
 * site columns plus cost and record totals. Like the detail classes, each setter stores its value
 * and then calls MarkColumnModified with the column name. The class only carries the values and
 * computes no total itself.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// As in the detail classes, [ExplicitColumns] maps only [Column] members, and the class is its
    /// own CairsDBRecord type argument.
    /// </summary>
    [Serializable]
    [TableName("VendorInvoiceCallChargeSummaryAll")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceCallChargeSummaryAll : CairsDBRecord<VendorInvoiceCallChargeSummaryAll>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        private System.DateTime _Invoice_Date;
        [Column("Invoice_Date")]
        public System.DateTime Invoice_Date
        {
            get { return _Invoice_Date; }
            set { _Invoice_Date = value; MarkColumnModified("Invoice_Date"); }
        }

        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        /// <summary>
        /// Directory_Number appears here where the detail classes have Customer_Number; both are
        /// plain strings with no format check.
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Commercial_Number;
        [Column("Commercial_Number")]
        public string Commercial_Number
        {
            get { return _Commercial_Number; }
            set { _Commercial_Number = value; MarkColumnModified("Commercial_Number"); }
        }

        /// <summary>
        /// Both totals are nullable, so a summary with no cost reads null, not 0, and adding such a
        /// null to a decimal? gives null.
        /// </summary>
        private decimal? _Total_Cost;
        [Column("Total_Cost")]
        public decimal? Total_Cost
        {
            get { return _Total_Cost; }
            set { _Total_Cost = value; MarkColumnModified("Total_Cost"); }
        }

        private decimal? _Foreign_Currency_Total_Cost;
        [Column("Foreign_Currency_Total_Cost")]
        public decimal? Foreign_Currency_Total_Cost
        {
            get { return _Foreign_Currency_Total_Cost; }
            set { _Foreign_Currency_Total_Cost = value; MarkColumnModified("Foreign_Currency_Total_Cost"); }
        }

        /// <summary>
        /// Total_Records is an int?, so an absent count reads null rather than 0, and nothing here
        /// ties it to the number of detail rows.
        /// </summary>
        private int? _Total_Records;
        [Column("Total_Records")]
        public int? Total_Records
        {
            get { return _Total_Records; }
            set { _Total_Records = value; MarkColumnModified("Total_Records"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// Only the billing-account and site references have GUID columns in this summary, and both
        /// may be null.
        /// </summary>
        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }
    }
}
