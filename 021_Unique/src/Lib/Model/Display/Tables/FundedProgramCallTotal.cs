/*
 * Holds a row of FundedProgramCallTotal. It combines vendor and account identity, pending account
 * charges in two currencies, and the funded program's allotment, pending charges and remaining
 * balance. The class only stores and tracks values: no figure is computed from another, so every
 * total has to be set from outside. Each setter assigns its backing field and then passes the
 * column name to MarkColumnModified. ExplicitColumns limits mapping to the tagged properties.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FundedProgramCallTotal")]
    [ExplicitColumns]
    [DisplayModel]
    public class FundedProgramCallTotal : CairsDBRecord<FundedProgramCallTotal>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // No PrimaryKey attribute is declared on this type, so GUID is an ordinary mapped
            // column here.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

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

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            // BillingAccountGUID is non-nullable here, unlike in the two dynamic billing types, so
            // this class cannot represent a row without an account key.
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private decimal? _Pending_Account_Charges;
        [Column("Pending_Account_Charges")]
        public decimal? Pending_Account_Charges
        {
            get { return _Pending_Account_Charges; }
            // The domestic and foreign-currency pending charges are separate nullable columns; no
            // exchange rate is applied between them in this class.
            set { _Pending_Account_Charges = value; MarkColumnModified("Pending_Account_Charges"); }
        }

        private decimal? _Pending_Account_Foreign_Currency_Charges;
        [Column("Pending_Account_Foreign_Currency_Charges")]
        public decimal? Pending_Account_Foreign_Currency_Charges
        {
            get { return _Pending_Account_Foreign_Currency_Charges; }
            set { _Pending_Account_Foreign_Currency_Charges = value; MarkColumnModified("Pending_Account_Foreign_Currency_Charges"); }
        }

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
            // Funded_Program, Fund and the other coding strings accept any text, null included.
            set { _Fund = value; MarkColumnModified("Fund"); }
        }

        private string _Functional_Area;
        [Column("Functional_Area")]
        public string Functional_Area
        {
            get { return _Functional_Area; }
            set { _Functional_Area = value; MarkColumnModified("Functional_Area"); }
        }

        private string _Funded_Program;
        [Column("Funded_Program")]
        public string Funded_Program
        {
            get { return _Funded_Program; }
            set { _Funded_Program = value; MarkColumnModified("Funded_Program"); }
        }

        private string _Additional_Fund_Information;
        [Column("Additional_Fund_Information")]
        public string Additional_Fund_Information
        {
            get { return _Additional_Fund_Information; }
            set { _Additional_Fund_Information = value; MarkColumnModified("Additional_Fund_Information"); }
        }

        private decimal _Available_Allotment;
        [Column("Available_Allotment")]
        public decimal Available_Allotment
        {
            get { return _Available_Allotment; }
            // Available_Allotment is a plain decimal. An instance whose setter is never called
            // holds 0, and it cannot express a missing allotment, unlike the nullable charge
            // columns around it.
            set { _Available_Allotment = value; MarkColumnModified("Available_Allotment"); }
        }

        private decimal? _Pending_Funded_Program_Charges;
        [Column("Pending_Funded_Program_Charges")]
        public decimal? Pending_Funded_Program_Charges
        {
            get { return _Pending_Funded_Program_Charges; }
            set { _Pending_Funded_Program_Charges = value; MarkColumnModified("Pending_Funded_Program_Charges"); }
        }

        private decimal? _Remaining_Balance;
        [Column("Remaining_Balance")]
        public decimal? Remaining_Balance
        {
            get { return _Remaining_Balance; }
            // Remaining_Balance is stored as given. It is not recalculated when
            // Available_Allotment or Pending_Funded_Program_Charges change; for example, setting
            // the allotment to 500 leaves a stored balance of 120 at 120.
            set { _Remaining_Balance = value; MarkColumnModified("Remaining_Balance"); }
        }
    }
}
