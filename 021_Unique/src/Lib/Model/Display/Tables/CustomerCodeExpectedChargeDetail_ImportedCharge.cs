/*
 * Holds one row of the CustomerCodeExpectedChargeDetail_ImportedCharges source, with the same
 * column set as the imported-calls class: item, vendor, organization, fiscal year, billing period
 * start, Cost, GUID and customer code. Setters store the value and then pass the column name to
 * the inherited MarkColumnModified. ExplicitColumns limits mapping to the Column-marked
 * properties.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CustomerCodeExpectedChargeDetail_ImportedCharges")]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomerCodeExpectedChargeDetail_ImportedCharge : CairsDBRecord<CustomerCodeExpectedChargeDetail_ImportedCharge>
    {
        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Fiscal_Year_Name;
        [Column("Fiscal_Year_Name")]
        public string Fiscal_Year_Name
        {
            get { return _Fiscal_Year_Name; }
            set { _Fiscal_Year_Name = value; MarkColumnModified("Fiscal_Year_Name"); }
        }

        /// <summary>
        /// FiscalYearGUID may be null even when Fiscal_Year_Name is set, because the two are
        /// separate columns.
        /// </summary>
        private System.Guid? _FiscalYearGUID;
        [Column("FiscalYearGUID")]
        public System.Guid? FiscalYearGUID
        {
            get { return _FiscalYearGUID; }
            set { _FiscalYearGUID = value; MarkColumnModified("FiscalYearGUID"); }
        }

        private System.DateTime _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        /// <summary>
        /// A plain Guid, so every instance has a billing period value, unlike the nullable
        /// FiscalYearGUID and GUID.
        /// </summary>
        private System.Guid _BillingPeriodGUID;
        [Column("BillingPeriodGUID")]
        public System.Guid BillingPeriodGUID
        {
            get { return _BillingPeriodGUID; }
            set { _BillingPeriodGUID = value; MarkColumnModified("BillingPeriodGUID"); }
        }

        /// <summary>
        /// A decimal keeps exact base-10 fractions, so costs of 0.10 and 0.20 add to exactly 0.30
        /// instead of a rounded binary value.
        /// </summary>
        private decimal _Cost;
        [Column("Cost")]
        public decimal Cost
        {
            get { return _Cost; }
            set { _Cost = value; MarkColumnModified("Cost"); }
        }

        /// <summary>
        /// Nullable GUID, and no PrimaryKey attribute is declared on this class.
        /// </summary>
        private System.Guid? _GUID;
        [Column("GUID")]
        public System.Guid? GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }
    }
}
