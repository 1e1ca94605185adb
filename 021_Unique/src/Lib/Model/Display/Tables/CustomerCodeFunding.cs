/*
 * Holds one row of the CustomerCodeFunding source. Each row ties a customer code and account
 * number to a funded program, its allotment and available allotment, and the fund, funds center
 * and functional area strings. It also carries the billing window, fiscal year and site key. Every
 * setter stores the value and then calls the inherited MarkColumnModified with the column name.
 * Because ExplicitColumns is set, only Column-marked properties are mapped, and no PrimaryKey
 * attribute is declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CustomerCodeFunding")]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomerCodeFunding : CairsDBRecord<CustomerCodeFunding>
    {
        /// <summary>
        /// A plain Guid, so this identifier always has a value on the object.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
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

        /// <summary>
        /// Nullable close date; null means none is recorded for the customer code.
        /// </summary>
        private System.DateTime? _Close_Date;
        [Column("Close_Date")]
        public System.DateTime? Close_Date
        {
            get { return _Close_Date; }
            set { _Close_Date = value; MarkColumnModified("Close_Date"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Funded_Program;
        [Column("Funded_Program")]
        public string Funded_Program
        {
            get { return _Funded_Program; }
            set { _Funded_Program = value; MarkColumnModified("Funded_Program"); }
        }

        /// <summary>
        /// Allotment and Available_Allotment are separate non-nullable decimals, and both start at
        /// 0 on a new instance. Neither is computed from the other here, so a row with Allotment
        /// 500 and Available_Allotment 120 is kept exactly as loaded.
        /// </summary>
        private decimal _Allotment;
        [Column("Allotment")]
        public decimal Allotment
        {
            get { return _Allotment; }
            set { _Allotment = value; MarkColumnModified("Allotment"); }
        }

        private decimal _Available_Allotment;
        [Column("Available_Allotment")]
        public decimal Available_Allotment
        {
            get { return _Available_Allotment; }
            set { _Available_Allotment = value; MarkColumnModified("Available_Allotment"); }
        }

        /// <summary>
        /// Nullable date taken as stored; assigning Allotment or Available_Allotment on this object
        /// does not change it.
        /// </summary>
        private System.DateTime? _Funding_Updated_Date;
        [Column("Funding_Updated_Date")]
        public System.DateTime? Funding_Updated_Date
        {
            get { return _Funding_Updated_Date; }
            set { _Funding_Updated_Date = value; MarkColumnModified("Funding_Updated_Date"); }
        }

        /// <summary>
        /// Funds_Center, Fund and Functional_Area are plain strings that this class stores without
        /// validation or formatting.
        /// </summary>
        private string _Funds_Center;
        [Column("Funds_Center")]
        public string Funds_Center
        {
            get { return _Funds_Center; }
            set { _Funds_Center = value; MarkColumnModified("Funds_Center"); }
        }

        private string _Fund;
        [Column("Fund")]
        public string Fund
        {
            get { return _Fund; }
            set { _Fund = value; MarkColumnModified("Fund"); }
        }

        private string _Functional_Area;
        [Column("Functional_Area")]
        public string Functional_Area
        {
            get { return _Functional_Area; }
            set { _Functional_Area = value; MarkColumnModified("Functional_Area"); }
        }

        private string _Fund_Status_Information;
        [Column("Fund_Status_Information")]
        public string Fund_Status_Information
        {
            get { return _Fund_Status_Information; }
            set { _Fund_Status_Information = value; MarkColumnModified("Fund_Status_Information"); }
        }

        /// <summary>
        /// Free-text fund notes, stored and returned unchanged.
        /// </summary>
        private string _Additional_Fund_Information;
        [Column("Additional_Fund_Information")]
        public string Additional_Fund_Information
        {
            get { return _Additional_Fund_Information; }
            set { _Additional_Fund_Information = value; MarkColumnModified("Additional_Fund_Information"); }
        }

        /// <summary>
        /// A plain Guid paired with the Funded_Program text above; the two are assigned
        /// independently and are not cross-checked.
        /// </summary>
        private System.Guid _Funded_Program_Guid;
        [Column("Funded_Program_Guid")]
        public System.Guid Funded_Program_Guid
        {
            get { return _Funded_Program_Guid; }
            set { _Funded_Program_Guid = value; MarkColumnModified("Funded_Program_Guid"); }
        }

        /// <summary>
        /// Billing start and end are nullable and unordered on the object; no check compares them.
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

        private string _Fiscal_Year_Name;
        [Column("Fiscal_Year_Name")]
        public string Fiscal_Year_Name
        {
            get { return _Fiscal_Year_Name; }
            set { _Fiscal_Year_Name = value; MarkColumnModified("Fiscal_Year_Name"); }
        }

        /// <summary>
        /// Nullable site key, so a funding row may have no site.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }
    }
}
