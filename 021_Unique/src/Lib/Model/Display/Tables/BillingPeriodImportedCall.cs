/*
 * Maps each imported call or usage record of a billing run to a row of the
 * BillingPeriodImportedCalls table through NPoco attributes. Each row carries the vendor's call
 * data (time, numbers, duration, data use, cost, tariff and ten free-form miscellaneous fields)
 * along with invoice and currency details. It also holds GUID references to vendor, invoice,
 * import file, organization, site, subscriber, account and funding records. Every setter stores
 * its value and then reports the column name to MarkColumnModified on the CairsDBRecord base. The
 * constructor creates the GUID key, because the key is declared as not generated by the database.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The table name is plural while the class name is singular; NPoco maps by the attribute, so
    /// the class can be renamed without changing the mapping.
    /// </summary>
    [Serializable]
    [TableName("BillingPeriodImportedCalls")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingPeriodImportedCall : CairsDBRecord<BillingPeriodImportedCall>
    {
        /// <summary>
        /// Each new instance gets a fresh key through the GUID setter, which also marks the GUID
        /// column as modified. Assigning GUID again later replaces the key and marks the column
        /// again.
        /// </summary>
        public BillingPeriodImportedCall()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // This setter shows the pattern used by every property in the class: store the field,
            // then pass the exact Column name to MarkColumnModified. Keep both name strings
            // identical when editing.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// BillingRunGUID is non-nullable, while RebilledBillingRunGUID further down is Guid?, so
        /// only the latter can be left null.
        /// </summary>
        private System.Guid _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        /// <summary>
        /// Call_Date_and_Time and Invoice_Date are non-nullable DateTime values, so an unset value
        /// reads as DateTime.MinValue rather than null.
        /// </summary>
        private System.DateTime _Call_Date_and_Time;
        [Column("Call_Date_and_Time")]
        public System.DateTime Call_Date_and_Time
        {
            get { return _Call_Date_and_Time; }
            set { _Call_Date_and_Time = value; MarkColumnModified("Call_Date_and_Time"); }
        }

        private string _Extension;
        [Column("Extension")]
        public string Extension
        {
            get { return _Extension; }
            set { _Extension = value; MarkColumnModified("Extension"); }
        }

        /// <summary>
        /// Item_Type is byte?, while ChargeType and BillingActionType are plain byte. All three
        /// hold numeric codes that this class does not define, and each accepts only 0 to 255.
        /// </summary>
        private byte? _Item_Type;
        [Column("Item_Type")]
        public byte? Item_Type
        {
            get { return _Item_Type; }
            set { _Item_Type = value; MarkColumnModified("Item_Type"); }
        }

        /// <summary>
        /// Commercial_Number, Called_Number and Auth_Code are stored as strings, so leading zeros
        /// and symbols are kept exactly as given.
        /// </summary>
        private string _Commercial_Number;
        [Column("Commercial_Number")]
        public string Commercial_Number
        {
            get { return _Commercial_Number; }
            set { _Commercial_Number = value; MarkColumnModified("Commercial_Number"); }
        }

        private string _Called_Number;
        [Column("Called_Number")]
        public string Called_Number
        {
            get { return _Called_Number; }
            set { _Called_Number = value; MarkColumnModified("Called_Number"); }
        }

        private string _Auth_Code;
        [Column("Auth_Code")]
        public string Auth_Code
        {
            get { return _Auth_Code; }
            set { _Auth_Code = value; MarkColumnModified("Auth_Code"); }
        }

        private string _Call_Type;
        [Column("Call_Type")]
        public string Call_Type
        {
            get { return _Call_Type; }
            set { _Call_Type = value; MarkColumnModified("Call_Type"); }
        }

        private string _Country;
        [Column("Country")]
        public string Country
        {
            get { return _Country; }
            set { _Country = value; MarkColumnModified("Country"); }
        }

        private string _State;
        [Column("State")]
        public string State
        {
            get { return _State; }
            set { _State = value; MarkColumnModified("State"); }
        }

        private string _City;
        [Column("City")]
        public string City
        {
            get { return _City; }
            set { _City = value; MarkColumnModified("City"); }
        }

        /// <summary>
        /// Duration_In_Seconds is a long?, so null and 0 are distinct values: a call with a zero
        /// duration is not the same as one whose duration was never set.
        /// </summary>
        private long? _Duration_In_Seconds;
        [Column("Duration_In_Seconds")]
        public long? Duration_In_Seconds
        {
            get { return _Duration_In_Seconds; }
            set { _Duration_In_Seconds = value; MarkColumnModified("Duration_In_Seconds"); }
        }

        /// <summary>
        /// Data_Usage_In_KB uses double?, a binary floating-point type, unlike the decimal money
        /// columns, so fractional values such as 0.1 KB are not held exactly.
        /// </summary>
        private double? _Data_Usage_In_KB;
        [Column("Data_Usage_In_KB")]
        public double? Data_Usage_In_KB
        {
            get { return _Data_Usage_In_KB; }
            set { _Data_Usage_In_KB = value; MarkColumnModified("Data_Usage_In_KB"); }
        }

        /// <summary>
        /// Cost is non-nullable and reads 0 when unset, while Foreign_Currency_Cost is decimal? and
        /// stays null unless assigned. Neither is computed from the other or from Exchange_Rate in
        /// this class.
        /// </summary>
        private decimal _Cost;
        [Column("Cost")]
        public decimal Cost
        {
            get { return _Cost; }
            set { _Cost = value; MarkColumnModified("Cost"); }
        }

        private decimal? _Foreign_Currency_Cost;
        [Column("Foreign_Currency_Cost")]
        public decimal? Foreign_Currency_Cost
        {
            get { return _Foreign_Currency_Cost; }
            set { _Foreign_Currency_Cost = value; MarkColumnModified("Foreign_Currency_Cost"); }
        }

        private string _Tariff;
        [Column("Tariff")]
        public string Tariff
        {
            get { return _Tariff; }
            set { _Tariff = value; MarkColumnModified("Tariff"); }
        }

        private byte _ChargeType;
        [Column("ChargeType")]
        public byte ChargeType
        {
            get { return _ChargeType; }
            set { _ChargeType = value; MarkColumnModified("ChargeType"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// Account_Number, Customer_Code, Funded_Program, Organization_Name, Subscriber_Name and
        /// Vendor_Name are stored as text beside the matching GUID columns further down. Nothing in
        /// the class keeps a text value and its GUID in agreement, so changing one leaves the other
        /// unchanged.
        /// </summary>
        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        private string _Funded_Program;
        [Column("Funded_Program")]
        public string Funded_Program
        {
            get { return _Funded_Program; }
            set { _Funded_Program = value; MarkColumnModified("Funded_Program"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        /// <summary>
        /// Organization_Path is kept as one plain string; the class does not parse or split it.
        /// </summary>
        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }

        private string _Subscriber_Name;
        [Column("Subscriber_Name")]
        public string Subscriber_Name
        {
            get { return _Subscriber_Name; }
            set { _Subscriber_Name = value; MarkColumnModified("Subscriber_Name"); }
        }

        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        /// <summary>
        /// Invoice_Number and Invoice_Date are stored as values here in addition to the
        /// VendorInvoiceGUID reference below, so each must be set on its own.
        /// </summary>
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

        private string _Customer_Number;
        [Column("Customer_Number")]
        public string Customer_Number
        {
            get { return _Customer_Number; }
            set { _Customer_Number = value; MarkColumnModified("Customer_Number"); }
        }

        private string _Exchange_Rate_Type;
        [Column("Exchange_Rate_Type")]
        public string Exchange_Rate_Type
        {
            get { return _Exchange_Rate_Type; }
            set { _Exchange_Rate_Type = value; MarkColumnModified("Exchange_Rate_Type"); }
        }

        private string _Billing_Currency;
        [Column("Billing_Currency")]
        public string Billing_Currency
        {
            get { return _Billing_Currency; }
            set { _Billing_Currency = value; MarkColumnModified("Billing_Currency"); }
        }

        /// <summary>
        /// Exchange_Rate is decimal? and independent of Cost and Foreign_Currency_Cost. For
        /// example, setting Exchange_Rate to 1.25 with Cost 10 leaves Foreign_Currency_Cost as it
        /// was; any conversion must be done by the code that fills the row.
        /// </summary>
        private decimal? _Exchange_Rate;
        [Column("Exchange_Rate")]
        public decimal? Exchange_Rate
        {
            get { return _Exchange_Rate; }
            set { _Exchange_Rate = value; MarkColumnModified("Exchange_Rate"); }
        }

        /// <summary>
        /// Is_Mission_Funded is a non-nullable bool and reads false until assigned.
        /// </summary>
        private bool _Is_Mission_Funded;
        [Column("Is_Mission_Funded")]
        public bool Is_Mission_Funded
        {
            get { return _Is_Mission_Funded; }
            set { _Is_Mission_Funded = value; MarkColumnModified("Is_Mission_Funded"); }
        }

        private string _Type_of_Service_ID;
        [Column("Type_of_Service_ID")]
        public string Type_of_Service_ID
        {
            get { return _Type_of_Service_ID; }
            set { _Type_of_Service_ID = value; MarkColumnModified("Type_of_Service_ID"); }
        }

        private byte _BillingActionType;
        [Column("BillingActionType")]
        public byte BillingActionType
        {
            get { return _BillingActionType; }
            set { _BillingActionType = value; MarkColumnModified("BillingActionType"); }
        }

        /// <summary>
        /// VendorInvoiceGUID, OriginalCallRecordGUID and VendorImportFileGUID are the non-nullable
        /// references in this group and hold the default Guid until assigned. The other references
        /// from TypeOfServiceGUID on are Guid? and may be null.
        /// </summary>
        private System.Guid _VendorInvoiceGUID;
        [Column("VendorInvoiceGUID")]
        public System.Guid VendorInvoiceGUID
        {
            get { return _VendorInvoiceGUID; }
            set { _VendorInvoiceGUID = value; MarkColumnModified("VendorInvoiceGUID"); }
        }

        private System.Guid? _TypeOfServiceGUID;
        [Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID
        {
            get { return _TypeOfServiceGUID; }
            set { _TypeOfServiceGUID = value; MarkColumnModified("TypeOfServiceGUID"); }
        }

        private System.Guid? _VendorGUID;
        [Column("VendorGUID")]
        public System.Guid? VendorGUID
        {
            get { return _VendorGUID; }
            set { _VendorGUID = value; MarkColumnModified("VendorGUID"); }
        }

        /// <summary>
        /// OriginalCallRecordGUID is separate from GUID. GUID is this row's own key, created by the
        /// constructor, while OriginalCallRecordGUID is never filled automatically and must be
        /// assigned by the code that builds the row.
        /// </summary>
        private System.Guid _OriginalCallRecordGUID;
        [Column("OriginalCallRecordGUID")]
        public System.Guid OriginalCallRecordGUID
        {
            get { return _OriginalCallRecordGUID; }
            set { _OriginalCallRecordGUID = value; MarkColumnModified("OriginalCallRecordGUID"); }
        }

        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid _VendorImportFileGUID;
        [Column("VendorImportFileGUID")]
        public System.Guid VendorImportFileGUID
        {
            get { return _VendorImportFileGUID; }
            set { _VendorImportFileGUID = value; MarkColumnModified("VendorImportFileGUID"); }
        }

        private System.Guid? _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        private System.Guid? _FundedProgramGUID;
        [Column("FundedProgramGUID")]
        public System.Guid? FundedProgramGUID
        {
            get { return _FundedProgramGUID; }
            set { _FundedProgramGUID = value; MarkColumnModified("FundedProgramGUID"); }
        }

        private System.Guid? _FundedAccountAssocGUID;
        [Column("FundedAccountAssocGUID")]
        public System.Guid? FundedAccountAssocGUID
        {
            get { return _FundedAccountAssocGUID; }
            set { _FundedAccountAssocGUID = value; MarkColumnModified("FundedAccountAssocGUID"); }
        }

        /// <summary>
        /// The three currency references, CurrencyExchangeRateDetailGUID, ExchangeRateTypeGUID and
        /// CurrencyExchangeRateMainGUID, are nullable and set independently of each other and of
        /// the Exchange_Rate_Type text.
        /// </summary>
        private System.Guid? _CurrencyExchangeRateDetailGUID;
        [Column("CurrencyExchangeRateDetailGUID")]
        public System.Guid? CurrencyExchangeRateDetailGUID
        {
            get { return _CurrencyExchangeRateDetailGUID; }
            set { _CurrencyExchangeRateDetailGUID = value; MarkColumnModified("CurrencyExchangeRateDetailGUID"); }
        }

        private System.Guid? _ExchangeRateTypeGUID;
        [Column("ExchangeRateTypeGUID")]
        public System.Guid? ExchangeRateTypeGUID
        {
            get { return _ExchangeRateTypeGUID; }
            set { _ExchangeRateTypeGUID = value; MarkColumnModified("ExchangeRateTypeGUID"); }
        }

        private System.Guid? _CurrencyExchangeRateMainGUID;
        [Column("CurrencyExchangeRateMainGUID")]
        public System.Guid? CurrencyExchangeRateMainGUID
        {
            get { return _CurrencyExchangeRateMainGUID; }
            set { _CurrencyExchangeRateMainGUID = value; MarkColumnModified("CurrencyExchangeRateMainGUID"); }
        }

        private System.Guid? _RebilledBillingRunGUID;
        [Column("RebilledBillingRunGUID")]
        public System.Guid? RebilledBillingRunGUID
        {
            get { return _RebilledBillingRunGUID; }
            set { _RebilledBillingRunGUID = value; MarkColumnModified("RebilledBillingRunGUID"); }
        }

        /// <summary>
        /// The ten Vendor_Call_Miscellaneous columns are untyped strings with one property each.
        /// Adding another means a new field, property and Column name, with the same string passed
        /// to MarkColumnModified.
        /// </summary>
        private string _Vendor_Call_Miscellaneous_1;
        [Column("Vendor_Call_Miscellaneous_1")]
        public string Vendor_Call_Miscellaneous_1
        {
            get { return _Vendor_Call_Miscellaneous_1; }
            set { _Vendor_Call_Miscellaneous_1 = value; MarkColumnModified("Vendor_Call_Miscellaneous_1"); }
        }

        private string _Vendor_Call_Miscellaneous_2;
        [Column("Vendor_Call_Miscellaneous_2")]
        public string Vendor_Call_Miscellaneous_2
        {
            get { return _Vendor_Call_Miscellaneous_2; }
            set { _Vendor_Call_Miscellaneous_2 = value; MarkColumnModified("Vendor_Call_Miscellaneous_2"); }
        }

        private string _Vendor_Call_Miscellaneous_3;
        [Column("Vendor_Call_Miscellaneous_3")]
        public string Vendor_Call_Miscellaneous_3
        {
            get { return _Vendor_Call_Miscellaneous_3; }
            set { _Vendor_Call_Miscellaneous_3 = value; MarkColumnModified("Vendor_Call_Miscellaneous_3"); }
        }

        private string _Vendor_Call_Miscellaneous_4;
        [Column("Vendor_Call_Miscellaneous_4")]
        public string Vendor_Call_Miscellaneous_4
        {
            get { return _Vendor_Call_Miscellaneous_4; }
            set { _Vendor_Call_Miscellaneous_4 = value; MarkColumnModified("Vendor_Call_Miscellaneous_4"); }
        }

        private string _Vendor_Call_Miscellaneous_5;
        [Column("Vendor_Call_Miscellaneous_5")]
        public string Vendor_Call_Miscellaneous_5
        {
            get { return _Vendor_Call_Miscellaneous_5; }
            set { _Vendor_Call_Miscellaneous_5 = value; MarkColumnModified("Vendor_Call_Miscellaneous_5"); }
        }

        private string _Vendor_Call_Miscellaneous_6;
        [Column("Vendor_Call_Miscellaneous_6")]
        public string Vendor_Call_Miscellaneous_6
        {
            get { return _Vendor_Call_Miscellaneous_6; }
            set { _Vendor_Call_Miscellaneous_6 = value; MarkColumnModified("Vendor_Call_Miscellaneous_6"); }
        }

        private string _Vendor_Call_Miscellaneous_7;
        [Column("Vendor_Call_Miscellaneous_7")]
        public string Vendor_Call_Miscellaneous_7
        {
            get { return _Vendor_Call_Miscellaneous_7; }
            set { _Vendor_Call_Miscellaneous_7 = value; MarkColumnModified("Vendor_Call_Miscellaneous_7"); }
        }

        private string _Vendor_Call_Miscellaneous_8;
        [Column("Vendor_Call_Miscellaneous_8")]
        public string Vendor_Call_Miscellaneous_8
        {
            get { return _Vendor_Call_Miscellaneous_8; }
            set { _Vendor_Call_Miscellaneous_8 = value; MarkColumnModified("Vendor_Call_Miscellaneous_8"); }
        }

        private string _Vendor_Call_Miscellaneous_9;
        [Column("Vendor_Call_Miscellaneous_9")]
        public string Vendor_Call_Miscellaneous_9
        {
            get { return _Vendor_Call_Miscellaneous_9; }
            set { _Vendor_Call_Miscellaneous_9 = value; MarkColumnModified("Vendor_Call_Miscellaneous_9"); }
        }

        private string _Vendor_Call_Miscellaneous_10;
        [Column("Vendor_Call_Miscellaneous_10")]
        public string Vendor_Call_Miscellaneous_10
        {
            get { return _Vendor_Call_Miscellaneous_10; }
            set { _Vendor_Call_Miscellaneous_10 = value; MarkColumnModified("Vendor_Call_Miscellaneous_10"); }
        }

        /// <summary>
        /// Transaction_Number is int?, the only 32-bit integer column in this class, so null and 0
        /// are distinct values.
        /// </summary>
        private int? _Transaction_Number;
        [Column("Transaction_Number")]
        public int? Transaction_Number
        {
            get { return _Transaction_Number; }
            set { _Transaction_Number = value; MarkColumnModified("Transaction_Number"); }
        }
    }
}
