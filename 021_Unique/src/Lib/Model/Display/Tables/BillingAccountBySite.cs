/*
 * Holds rows of BillingAccountBySite, which carry the same columns as BillingAccount plus a
 * nullable SiteGUID placed first. Because it declares no PrimaryKey and no constructor, creating
 * one does not generate a GUID, unlike BillingAccount. Each setter writes its private field and
 * then calls MarkColumnModified with the column name from its Column attribute. Nullable types
 * mark the columns that may lack a value: the GUID columns other than GUID itself,
 * Exclude_From_Financial_Summary and Created_Date.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountBySite")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountBySite : CairsDBRecord<BillingAccountBySite>
    {
        /// <summary>
        /// SiteGUID is nullable, so a row can carry account data with no site value. It is the one
        /// column this class has beyond those in BillingAccount.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// With no PrimaryKey attribute, nothing in this class names GUID as a key. Setting it
        /// marks it modified like any other column.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Account_Number accepts any string, including null, with no format check.
        /// </summary>
        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// FiscalYearGUID, BillingAddressGUID and CategoryGUID are optional, and null is distinct
        /// from every GUID value.
        /// </summary>
        private System.Guid? _FiscalYearGUID;
        [Column("FiscalYearGUID")]
        public System.Guid? FiscalYearGUID
        {
            get { return _FiscalYearGUID; }
            set { _FiscalYearGUID = value; MarkColumnModified("FiscalYearGUID"); }
        }

        private System.Guid? _BillingAddressGUID;
        [Column("BillingAddressGUID")]
        public System.Guid? BillingAddressGUID
        {
            get { return _BillingAddressGUID; }
            set { _BillingAddressGUID = value; MarkColumnModified("BillingAddressGUID"); }
        }

        private System.Guid? _CategoryGUID;
        [Column("CategoryGUID")]
        public System.Guid? CategoryGUID
        {
            get { return _CategoryGUID; }
            set { _CategoryGUID = value; MarkColumnModified("CategoryGUID"); }
        }

        /// <summary>
        /// The three charge flags default to false when never assigned, and setting a flag to its
        /// current value still reports the column.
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
        /// Account_Type is a byte, so only 0 to 255 fit. No further range check is made, and no
        /// meaning is given to the numbers here.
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

        /// <summary>
        /// CurrencyExchangeRateTypeGUID is optional and is not linked to any other property in this
        /// class.
        /// </summary>
        private System.Guid? _CurrencyExchangeRateTypeGUID;
        [Column("CurrencyExchangeRateTypeGUID")]
        public System.Guid? CurrencyExchangeRateTypeGUID
        {
            get { return _CurrencyExchangeRateTypeGUID; }
            set { _CurrencyExchangeRateTypeGUID = value; MarkColumnModified("CurrencyExchangeRateTypeGUID"); }
        }

        /// <summary>
        /// Both delivery preferences are bytes set independently of each other, with the same 0 to
        /// 255 limit.
        /// </summary>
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
        /// Acct_Misc_01 to Acct_Misc_10 are ten unvalidated strings with identical get/set logic,
        /// stored as given, including null or empty.
        /// </summary>
        private string _Acct_Misc_01;
        [Column("Acct_Misc_01")]
        public string Acct_Misc_01
        {
            get { return _Acct_Misc_01; }
            set { _Acct_Misc_01 = value; MarkColumnModified("Acct_Misc_01"); }
        }

        private string _Acct_Misc_02;
        [Column("Acct_Misc_02")]
        public string Acct_Misc_02
        {
            get { return _Acct_Misc_02; }
            set { _Acct_Misc_02 = value; MarkColumnModified("Acct_Misc_02"); }
        }

        private string _Acct_Misc_03;
        [Column("Acct_Misc_03")]
        public string Acct_Misc_03
        {
            get { return _Acct_Misc_03; }
            set { _Acct_Misc_03 = value; MarkColumnModified("Acct_Misc_03"); }
        }

        private string _Acct_Misc_04;
        [Column("Acct_Misc_04")]
        public string Acct_Misc_04
        {
            get { return _Acct_Misc_04; }
            set { _Acct_Misc_04 = value; MarkColumnModified("Acct_Misc_04"); }
        }

        private string _Acct_Misc_05;
        [Column("Acct_Misc_05")]
        public string Acct_Misc_05
        {
            get { return _Acct_Misc_05; }
            set { _Acct_Misc_05 = value; MarkColumnModified("Acct_Misc_05"); }
        }

        private string _Acct_Misc_06;
        [Column("Acct_Misc_06")]
        public string Acct_Misc_06
        {
            get { return _Acct_Misc_06; }
            set { _Acct_Misc_06 = value; MarkColumnModified("Acct_Misc_06"); }
        }

        private string _Acct_Misc_07;
        [Column("Acct_Misc_07")]
        public string Acct_Misc_07
        {
            get { return _Acct_Misc_07; }
            set { _Acct_Misc_07 = value; MarkColumnModified("Acct_Misc_07"); }
        }

        private string _Acct_Misc_08;
        [Column("Acct_Misc_08")]
        public string Acct_Misc_08
        {
            get { return _Acct_Misc_08; }
            set { _Acct_Misc_08 = value; MarkColumnModified("Acct_Misc_08"); }
        }

        private string _Acct_Misc_09;
        [Column("Acct_Misc_09")]
        public string Acct_Misc_09
        {
            get { return _Acct_Misc_09; }
            set { _Acct_Misc_09 = value; MarkColumnModified("Acct_Misc_09"); }
        }

        private string _Acct_Misc_10;
        [Column("Acct_Misc_10")]
        public string Acct_Misc_10
        {
            get { return _Acct_Misc_10; }
            set { _Acct_Misc_10 = value; MarkColumnModified("Acct_Misc_10"); }
        }

        /// <summary>
        /// A null Exclude_From_Financial_Summary means no value was recorded. Readers comparing it
        /// to true treat null the same as false.
        /// </summary>
        private bool? _Exclude_From_Financial_Summary;
        [Column("Exclude_From_Financial_Summary")]
        public bool? Exclude_From_Financial_Summary
        {
            get { return _Exclude_From_Financial_Summary; }
            set { _Exclude_From_Financial_Summary = value; MarkColumnModified("Exclude_From_Financial_Summary"); }
        }

        /// <summary>
        /// Created_Date stays null unless a caller or a loaded row assigns it, since this class has
        /// no constructor to set it.
        /// </summary>
        private System.DateTime? _Created_Date;
        [Column("Created_Date")]
        public System.DateTime? Created_Date
        {
            get { return _Created_Date; }
            set { _Created_Date = value; MarkColumnModified("Created_Date"); }
        }
    }
}
