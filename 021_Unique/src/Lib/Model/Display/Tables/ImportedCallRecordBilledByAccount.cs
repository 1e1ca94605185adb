/*
 * Maps rows of ImportedCallRecordBilledByAccount, holding a billing account link, an extension, a
 * site, call and cost totals, a billing date range and a fiscal year text. The class has no
 * PrimaryKey attribute and no constructor, so nothing assigns an identifier on creation and the
 * mapper has no key column to use. Every property is a nullable value or a string, and each setter
 * reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ImportedCallRecordBilledByAccount")]
    [ExplicitColumns]
    [DisplayModel]
    public class ImportedCallRecordBilledByAccount : CairsDBRecord<ImportedCallRecordBilledByAccount>
    {
        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private string _Extension;
        [Column("Extension")]
        public string Extension
        {
            get { return _Extension; }
            set { _Extension = value; MarkColumnModified("Extension"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// Total_Calls is int? and Total_Cost is decimal?, so an empty total reads as null, not 0.
        /// Decimal keeps exact cents: for example, 0.10 + 0.20 equals 0.30 with no rounding error.
        /// </summary>
        private int? _Total_Calls;
        [Column("Total_Calls")]
        public int? Total_Calls
        {
            get { return _Total_Calls; }
            set { _Total_Calls = value; MarkColumnModified("Total_Calls"); }
        }

        private decimal? _Total_Cost;
        [Column("Total_Cost")]
        public decimal? Total_Cost
        {
            get { return _Total_Cost; }
            set { _Total_Cost = value; MarkColumnModified("Total_Cost"); }
        }

        /// <summary>
        /// Billing_Start_Date and Billing_End_Date are independent nullable values, and nothing
        /// here checks that the start comes before the end.
        /// </summary>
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

        /// <summary>
        /// Billed_Fiscal_Year is text, not a number, so no numeric range is enforced on it.
        /// </summary>
        private string _Billed_Fiscal_Year;
        [Column("Billed_Fiscal_Year")]
        public string Billed_Fiscal_Year
        {
            get { return _Billed_Fiscal_Year; }
            set { _Billed_Fiscal_Year = value; MarkColumnModified("Billed_Fiscal_Year"); }
        }
    }
}
