/*
 * Holds rows of BillingAccountByFundedProgram: an account's GUID and number together with
 * funded-program text, allotment amounts, fund fields, charge flags, delivery preferences and
 * dates. It repeats many BillingAccount columns but holds the category as text in Category, has
 * two User_Miscellaneous strings instead of ten Acct_Misc ones, and adds Funding_Updated_Date.
 * There is no PrimaryKey attribute and no constructor, so no GUID is generated here. Each setter
 * stores its field and then passes the matching column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountByFundedProgram")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountByFundedProgram : CairsDBRecord<BillingAccountByFundedProgram>
    {
        /// <summary>
        /// GUID is non-nullable, but the class never gives it a fresh value; it changes only
        /// through this setter.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// Funded_Program is plain text with no check, and it can be null or empty.
        /// </summary>
        private string _Funded_Program;
        [Column("Funded_Program")]
        public string Funded_Program
        {
            get { return _Funded_Program; }
            set { _Funded_Program = value; MarkColumnModified("Funded_Program"); }
        }

        /// <summary>
        /// Allotment and Available_Allotment are nullable decimals, so null means no amount is
        /// present, which is not the same as 0. Code combining them has to decide how to treat
        /// null; for example, in C# 500m + (decimal?)null evaluates to null, not 500.
        /// </summary>
        private decimal? _Allotment;
        [Column("Allotment")]
        public decimal? Allotment
        {
            get { return _Allotment; }
            set { _Allotment = value; MarkColumnModified("Allotment"); }
        }

        /// <summary>
        /// Available_Allotment is stored independently of Allotment. Nothing here derives one from
        /// the other or requires Available_Allotment to be the smaller of the two.
        /// </summary>
        private decimal? _Available_Allotment;
        [Column("Available_Allotment")]
        public decimal? Available_Allotment
        {
            get { return _Available_Allotment; }
            set { _Available_Allotment = value; MarkColumnModified("Available_Allotment"); }
        }

        /// <summary>
        /// Funds_Center, Fund and Functional_Area are separate free strings that this class neither
        /// combines nor validates.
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

        /// <summary>
        /// Fund_Status_Information and Additional_Fund_Information are free-text strings stored
        /// exactly as given.
        /// </summary>
        private string _Fund_Status_Information;
        [Column("Fund_Status_Information")]
        public string Fund_Status_Information
        {
            get { return _Fund_Status_Information; }
            set { _Fund_Status_Information = value; MarkColumnModified("Fund_Status_Information"); }
        }

        private string _Additional_Fund_Information;
        [Column("Additional_Fund_Information")]
        public string Additional_Fund_Information
        {
            get { return _Additional_Fund_Information; }
            set { _Additional_Fund_Information = value; MarkColumnModified("Additional_Fund_Information"); }
        }

        /// <summary>
        /// Category is text here, whereas BillingAccount stores a nullable CategoryGUID for the
        /// same purpose.
        /// </summary>
        private string _Category;
        [Column("Category")]
        public string Category
        {
            get { return _Category; }
            set { _Category = value; MarkColumnModified("Category"); }
        }

        /// <summary>
        /// The charge flags are plain bool and default to false in an object that never had them
        /// assigned.
        /// </summary>
        private bool _Allow_Call_Charges;
        [Column("Allow_Call_Charges")]
        public bool Allow_Call_Charges
        {
            get { return _Allow_Call_Charges; }
            set { _Allow_Call_Charges = value; MarkColumnModified("Allow_Call_Charges"); }
        }

        private bool _Allow_One_Time_Charges;
        [Column("Allow_One_Time_Charges")]
        public bool Allow_One_Time_Charges
        {
            get { return _Allow_One_Time_Charges; }
            set { _Allow_One_Time_Charges = value; MarkColumnModified("Allow_One_Time_Charges"); }
        }

        private bool _Allow_Recurring_Charges;
        [Column("Allow_Recurring_Charges")]
        public bool Allow_Recurring_Charges
        {
            get { return _Allow_Recurring_Charges; }
            set { _Allow_Recurring_Charges = value; MarkColumnModified("Allow_Recurring_Charges"); }
        }

        /// <summary>
        /// Account_Type and the two delivery preferences are bytes, limited to 0 to 255, with no
        /// further check and no meaning defined in this class.
        /// </summary>
        private byte _Account_Type;
        [Column("Account_Type")]
        public byte Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        private bool _Mission_Funded;
        [Column("Mission_Funded")]
        public bool Mission_Funded
        {
            get { return _Mission_Funded; }
            set { _Mission_Funded = value; MarkColumnModified("Mission_Funded"); }
        }

        private byte _Mail_Delivery_Preference;
        [Column("Mail_Delivery_Preference")]
        public byte Mail_Delivery_Preference
        {
            get { return _Mail_Delivery_Preference; }
            set { _Mail_Delivery_Preference = value; MarkColumnModified("Mail_Delivery_Preference"); }
        }

        private byte _EMail_Delivery_Preference;
        [Column("EMail_Delivery_Preference")]
        public byte EMail_Delivery_Preference
        {
            get { return _EMail_Delivery_Preference; }
            set { _EMail_Delivery_Preference = value; MarkColumnModified("EMail_Delivery_Preference"); }
        }

        /// <summary>
        /// Only two user miscellaneous strings exist here, named differently from the Acct_Misc_01
        /// to Acct_Misc_10 columns elsewhere. Both accept null.
        /// </summary>
        private string _User_Miscellaneous_1;
        [Column("User_Miscellaneous_1")]
        public string User_Miscellaneous_1
        {
            get { return _User_Miscellaneous_1; }
            set { _User_Miscellaneous_1 = value; MarkColumnModified("User_Miscellaneous_1"); }
        }

        private string _User_Miscellaneous_2;
        [Column("User_Miscellaneous_2")]
        public string User_Miscellaneous_2
        {
            get { return _User_Miscellaneous_2; }
            set { _User_Miscellaneous_2 = value; MarkColumnModified("User_Miscellaneous_2"); }
        }

        /// <summary>
        /// Exclude_From_Financial_Summary is a three-state bool?, where null means no value and is
        /// distinct from false.
        /// </summary>
        private bool? _Exclude_From_Financial_Summary;
        [Column("Exclude_From_Financial_Summary")]
        public bool? Exclude_From_Financial_Summary
        {
            get { return _Exclude_From_Financial_Summary; }
            set { _Exclude_From_Financial_Summary = value; MarkColumnModified("Exclude_From_Financial_Summary"); }
        }

        private System.DateTime? _Created_Date;
        [Column("Created_Date")]
        public System.DateTime? Created_Date
        {
            get { return _Created_Date; }
            set { _Created_Date = value; MarkColumnModified("Created_Date"); }
        }

        /// <summary>
        /// Funding_Updated_Date is nullable and independent of Created_Date, and nothing here
        /// enforces any order between the two dates.
        /// </summary>
        private System.DateTime? _Funding_Updated_Date;
        [Column("Funding_Updated_Date")]
        public System.DateTime? Funding_Updated_Date
        {
            get { return _Funding_Updated_Date; }
            set { _Funding_Updated_Date = value; MarkColumnModified("Funding_Updated_Date"); }
        }
    }
}
