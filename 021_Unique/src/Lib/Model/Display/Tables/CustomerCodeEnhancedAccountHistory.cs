/*
 * Maps a row of CustomerCodeEnhancedAccountHistory, pairing a customer code's close date, name,
 * contact details, site and account number with a fiscal year, a billing sequence and billing
 * dates. Each row also carries fifteen miscellaneous text columns and five date columns. Every
 * property follows one pattern: a private backing field, a Column attribute naming the database
 * column, and a setter that stores the value before calling MarkColumnModified with that same
 * name. The type declares no PrimaryKey and no constructor, so whoever fills it supplies GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Because of ExplicitColumns, a column added to the table is not read into this class until a
    /// matching property with a Column attribute is added here.
    /// </summary>
    [Serializable]
    [TableName("CustomerCodeEnhancedAccountHistory")]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomerCodeEnhancedAccountHistory : CairsDBRecord<CustomerCodeEnhancedAccountHistory>
    {
        /// <summary>
        /// GUID is non-nullable but is not a declared key in this class, so nothing here enforces
        /// uniqueness or fills it on construction.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Unlike the association classes, this one carries Customer_Code as text and has no
        /// CustomerCodeGUID.
        /// </summary>
        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        /// <summary>
        /// Close_Date is nullable, and the class gives null no meaning of its own; how a null close
        /// date is read is left to the code that uses it.
        /// </summary>
        private System.DateTime? _Close_Date;
        [Column("Close_Date")]
        public System.DateTime? Close_Date
        {
            get { return _Close_Date; }
            set { _Close_Date = value; MarkColumnModified("Close_Date"); }
        }

        /// <summary>
        /// Customer_Name, Primary_Contact_Number and Email_Address are plain strings stored without
        /// format checks.
        /// </summary>
        private string _Customer_Name;
        [Column("Customer_Name")]
        public string Customer_Name
        {
            get { return _Customer_Name; }
            set { _Customer_Name = value; MarkColumnModified("Customer_Name"); }
        }

        private string _Primary_Contact_Number;
        [Column("Primary_Contact_Number")]
        public string Primary_Contact_Number
        {
            get { return _Primary_Contact_Number; }
            set { _Primary_Contact_Number = value; MarkColumnModified("Primary_Contact_Number"); }
        }

        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// SiteGUID is nullable and independent of the Site text, so either can be set without the
        /// other.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Account_Number is a single string here, unlike the billed and expected pair in the
        /// outstanding-balance class.
        /// </summary>
        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// Fiscal_Year_Name is a name string, not a date range, so any ordering of fiscal years has
        /// to come from the database or the caller; this class compares nothing.
        /// </summary>
        private string _Fiscal_Year_Name;
        [Column("Fiscal_Year_Name")]
        public string Fiscal_Year_Name
        {
            get { return _Fiscal_Year_Name; }
            set { _Fiscal_Year_Name = value; MarkColumnModified("Fiscal_Year_Name"); }
        }

        /// <summary>
        /// Billing_Sequence is a nullable int, so null is distinct from 0, and nothing here keeps
        /// it positive or unique per account.
        /// </summary>
        private int? _Billing_Sequence;
        [Column("Billing_Sequence")]
        public int? Billing_Sequence
        {
            get { return _Billing_Sequence; }
            set { _Billing_Sequence = value; MarkColumnModified("Billing_Sequence"); }
        }

        /// <summary>
        /// Billing_Start_Date and Billing_End_Date are both nullable, and their setters impose no
        /// order between them.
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
        /// Customer_Code_Miscellaneous_1 through _15 share one shape, each a separate column with
        /// its own string. Adding a sixteenth means a new field, property, Column attribute and
        /// MarkColumnModified name, all spelled alike.
        /// </summary>
        private string _Customer_Code_Miscellaneous_1;
        [Column("Customer_Code_Miscellaneous_1")]
        public string Customer_Code_Miscellaneous_1
        {
            get { return _Customer_Code_Miscellaneous_1; }
            set { _Customer_Code_Miscellaneous_1 = value; MarkColumnModified("Customer_Code_Miscellaneous_1"); }
        }

        private string _Customer_Code_Miscellaneous_2;
        [Column("Customer_Code_Miscellaneous_2")]
        public string Customer_Code_Miscellaneous_2
        {
            get { return _Customer_Code_Miscellaneous_2; }
            set { _Customer_Code_Miscellaneous_2 = value; MarkColumnModified("Customer_Code_Miscellaneous_2"); }
        }

        private string _Customer_Code_Miscellaneous_3;
        [Column("Customer_Code_Miscellaneous_3")]
        public string Customer_Code_Miscellaneous_3
        {
            get { return _Customer_Code_Miscellaneous_3; }
            set { _Customer_Code_Miscellaneous_3 = value; MarkColumnModified("Customer_Code_Miscellaneous_3"); }
        }

        private string _Customer_Code_Miscellaneous_4;
        [Column("Customer_Code_Miscellaneous_4")]
        public string Customer_Code_Miscellaneous_4
        {
            get { return _Customer_Code_Miscellaneous_4; }
            set { _Customer_Code_Miscellaneous_4 = value; MarkColumnModified("Customer_Code_Miscellaneous_4"); }
        }

        /// <summary>
        /// The numbered suffixes are part of the column names themselves. Nothing indexes these
        /// properties as an array, so code that loops over them has to build the names itself or
        /// use reflection.
        /// </summary>
        private string _Customer_Code_Miscellaneous_5;
        [Column("Customer_Code_Miscellaneous_5")]
        public string Customer_Code_Miscellaneous_5
        {
            get { return _Customer_Code_Miscellaneous_5; }
            set { _Customer_Code_Miscellaneous_5 = value; MarkColumnModified("Customer_Code_Miscellaneous_5"); }
        }

        private string _Customer_Code_Miscellaneous_6;
        [Column("Customer_Code_Miscellaneous_6")]
        public string Customer_Code_Miscellaneous_6
        {
            get { return _Customer_Code_Miscellaneous_6; }
            set { _Customer_Code_Miscellaneous_6 = value; MarkColumnModified("Customer_Code_Miscellaneous_6"); }
        }

        private string _Customer_Code_Miscellaneous_7;
        [Column("Customer_Code_Miscellaneous_7")]
        public string Customer_Code_Miscellaneous_7
        {
            get { return _Customer_Code_Miscellaneous_7; }
            set { _Customer_Code_Miscellaneous_7 = value; MarkColumnModified("Customer_Code_Miscellaneous_7"); }
        }

        private string _Customer_Code_Miscellaneous_8;
        [Column("Customer_Code_Miscellaneous_8")]
        public string Customer_Code_Miscellaneous_8
        {
            get { return _Customer_Code_Miscellaneous_8; }
            set { _Customer_Code_Miscellaneous_8 = value; MarkColumnModified("Customer_Code_Miscellaneous_8"); }
        }

        private string _Customer_Code_Miscellaneous_9;
        [Column("Customer_Code_Miscellaneous_9")]
        public string Customer_Code_Miscellaneous_9
        {
            get { return _Customer_Code_Miscellaneous_9; }
            set { _Customer_Code_Miscellaneous_9 = value; MarkColumnModified("Customer_Code_Miscellaneous_9"); }
        }

        /// <summary>
        /// Each of suffixes 10 to 15 repeats its literal twice, in Column and in
        /// MarkColumnModified, and the two must stay identical for tracking to name the mapped
        /// column.
        /// </summary>
        private string _Customer_Code_Miscellaneous_10;
        [Column("Customer_Code_Miscellaneous_10")]
        public string Customer_Code_Miscellaneous_10
        {
            get { return _Customer_Code_Miscellaneous_10; }
            set { _Customer_Code_Miscellaneous_10 = value; MarkColumnModified("Customer_Code_Miscellaneous_10"); }
        }

        private string _Customer_Code_Miscellaneous_11;
        [Column("Customer_Code_Miscellaneous_11")]
        public string Customer_Code_Miscellaneous_11
        {
            get { return _Customer_Code_Miscellaneous_11; }
            set { _Customer_Code_Miscellaneous_11 = value; MarkColumnModified("Customer_Code_Miscellaneous_11"); }
        }

        private string _Customer_Code_Miscellaneous_12;
        [Column("Customer_Code_Miscellaneous_12")]
        public string Customer_Code_Miscellaneous_12
        {
            get { return _Customer_Code_Miscellaneous_12; }
            set { _Customer_Code_Miscellaneous_12 = value; MarkColumnModified("Customer_Code_Miscellaneous_12"); }
        }

        private string _Customer_Code_Miscellaneous_13;
        [Column("Customer_Code_Miscellaneous_13")]
        public string Customer_Code_Miscellaneous_13
        {
            get { return _Customer_Code_Miscellaneous_13; }
            set { _Customer_Code_Miscellaneous_13 = value; MarkColumnModified("Customer_Code_Miscellaneous_13"); }
        }

        private string _Customer_Code_Miscellaneous_14;
        [Column("Customer_Code_Miscellaneous_14")]
        public string Customer_Code_Miscellaneous_14
        {
            get { return _Customer_Code_Miscellaneous_14; }
            set { _Customer_Code_Miscellaneous_14 = value; MarkColumnModified("Customer_Code_Miscellaneous_14"); }
        }

        private string _Customer_Code_Miscellaneous_15;
        [Column("Customer_Code_Miscellaneous_15")]
        public string Customer_Code_Miscellaneous_15
        {
            get { return _Customer_Code_Miscellaneous_15; }
            set { _Customer_Code_Miscellaneous_15 = value; MarkColumnModified("Customer_Code_Miscellaneous_15"); }
        }

        /// <summary>
        /// Customer_Code_Date_1 through _5 are nullable DateTime columns parallel to the
        /// miscellaneous text fields, and like them they carry no built-in meaning in this class.
        /// </summary>
        private System.DateTime? _Customer_Code_Date_1;
        [Column("Customer_Code_Date_1")]
        public System.DateTime? Customer_Code_Date_1
        {
            get { return _Customer_Code_Date_1; }
            set { _Customer_Code_Date_1 = value; MarkColumnModified("Customer_Code_Date_1"); }
        }

        private System.DateTime? _Customer_Code_Date_2;
        [Column("Customer_Code_Date_2")]
        public System.DateTime? Customer_Code_Date_2
        {
            get { return _Customer_Code_Date_2; }
            set { _Customer_Code_Date_2 = value; MarkColumnModified("Customer_Code_Date_2"); }
        }

        private System.DateTime? _Customer_Code_Date_3;
        [Column("Customer_Code_Date_3")]
        public System.DateTime? Customer_Code_Date_3
        {
            get { return _Customer_Code_Date_3; }
            set { _Customer_Code_Date_3 = value; MarkColumnModified("Customer_Code_Date_3"); }
        }

        private System.DateTime? _Customer_Code_Date_4;
        [Column("Customer_Code_Date_4")]
        public System.DateTime? Customer_Code_Date_4
        {
            get { return _Customer_Code_Date_4; }
            set { _Customer_Code_Date_4 = value; MarkColumnModified("Customer_Code_Date_4"); }
        }

        /// <summary>
        /// Each date setter, including this last one, marks its column even when it is set to null
        /// or to the value it already holds, since no comparison is made.
        /// </summary>
        private System.DateTime? _Customer_Code_Date_5;
        [Column("Customer_Code_Date_5")]
        public System.DateTime? Customer_Code_Date_5
        {
            get { return _Customer_Code_Date_5; }
            set { _Customer_Code_Date_5 = value; MarkColumnModified("Customer_Code_Date_5"); }
        }
    }
}
