/*
 * Holds one aggregate billing line tied to a billing run: it carries the site, funded program,
 * account, customer code, vendor, invoice, organization, service type and call type as display
 * text and, for most of them, as nullable GUID references, along with byte codes for action, cost
 * and charge type, a mission-funded flag, base and foreign-currency amounts, an exchange rate and
 * validation state. Each setter writes its field and then passes its own column name to
 * MarkColumnModified. The constructor gives every new instance its own GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingPeriodAggregate")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingPeriodAggregate : CairsDBRecord<BillingPeriodAggregate>
    {
        public BillingPeriodAggregate()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// BillingRunGUID is non-nullable, so the column always holds a GUID; unset it is
        /// Guid.Empty rather than null.
        /// </summary>
        private System.Guid _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        /// <summary>
        /// The text columns such as Site, Funded_Program and Account_Number are stored alongside
        /// the GUID columns further down; they are set separately, so a text and its matching GUID
        /// can disagree unless the caller sets both.
        /// </summary>
        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Funded_Program;
        [Column("Funded_Program")]
        public string Funded_Program
        {
            get { return _Funded_Program; }
            set { _Funded_Program = value; MarkColumnModified("Funded_Program"); }
        }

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

        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        /// <summary>
        /// Exchange_Rate_Type and Billing_Currency are texts; the exchange-rate references are the
        /// nullable ExchangeRateTypeGUID, CurrencyExchangeRateMainGUID and
        /// CurrencyExchangeRateDetailGUID columns.
        /// </summary>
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

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Type_of_Service_ID;
        [Column("Type_of_Service_ID")]
        public string Type_of_Service_ID
        {
            get { return _Type_of_Service_ID; }
            set { _Type_of_Service_ID = value; MarkColumnModified("Type_of_Service_ID"); }
        }

        private string _Call_Type;
        [Column("Call_Type")]
        public string Call_Type
        {
            get { return _Call_Type; }
            set { _Call_Type = value; MarkColumnModified("Call_Type"); }
        }

        /// <summary>
        /// Billing_Action_Type, Cost_Type and ChargeType are byte codes from 0 to 255, each 0 on a
        /// new record; this class gives the codes no meaning.
        /// </summary>
        private byte _Billing_Action_Type;
        [Column("Billing_Action_Type")]
        public byte Billing_Action_Type
        {
            get { return _Billing_Action_Type; }
            set { _Billing_Action_Type = value; MarkColumnModified("Billing_Action_Type"); }
        }

        private byte _Cost_Type;
        [Column("Cost_Type")]
        public byte Cost_Type
        {
            get { return _Cost_Type; }
            set { _Cost_Type = value; MarkColumnModified("Cost_Type"); }
        }

        private byte _ChargeType;
        [Column("ChargeType")]
        public byte ChargeType
        {
            get { return _ChargeType; }
            set { _ChargeType = value; MarkColumnModified("ChargeType"); }
        }

        /// <summary>
        /// Defaults to false on a new record.
        /// </summary>
        private bool _Is_Mission_Funded;
        [Column("Is_Mission_Funded")]
        public bool Is_Mission_Funded
        {
            get { return _Is_Mission_Funded; }
            set { _Is_Mission_Funded = value; MarkColumnModified("Is_Mission_Funded"); }
        }

        /// <summary>
        /// Total_Amount always has a value, while Foreign_Currency_Total_Amount and Exchange_Rate
        /// are nullable, so lines without foreign-currency data can leave both null. The class does
        /// not derive one amount from another: Total_Amount 100 with Exchange_Rate 1.25 leaves
        /// Foreign_Currency_Total_Amount unchanged rather than filling it with 125 or 80, so each
        /// value must be set explicitly.
        /// </summary>
        private decimal _Total_Amount;
        [Column("Total_Amount")]
        public decimal Total_Amount
        {
            get { return _Total_Amount; }
            set { _Total_Amount = value; MarkColumnModified("Total_Amount"); }
        }

        private decimal? _Foreign_Currency_Total_Amount;
        [Column("Foreign_Currency_Total_Amount")]
        public decimal? Foreign_Currency_Total_Amount
        {
            get { return _Foreign_Currency_Total_Amount; }
            set { _Foreign_Currency_Total_Amount = value; MarkColumnModified("Foreign_Currency_Total_Amount"); }
        }

        private decimal? _Exchange_Rate;
        [Column("Exchange_Rate")]
        public decimal? Exchange_Rate
        {
            get { return _Exchange_Rate; }
            set { _Exchange_Rate = value; MarkColumnModified("Exchange_Rate"); }
        }

        /// <summary>
        /// SiteGUID is nullable and not tied to the Site text above, so a row can carry a site name
        /// with no site reference.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Apart from GUID, this and BillingRunGUID are the only non-nullable references, so an
        /// unset value is Guid.Empty rather than null, unlike the nullable references around it.
        /// </summary>
        private System.Guid _BillingFundedProgramGUID;
        [Column("BillingFundedProgramGUID")]
        public System.Guid BillingFundedProgramGUID
        {
            get { return _BillingFundedProgramGUID; }
            set { _BillingFundedProgramGUID = value; MarkColumnModified("BillingFundedProgramGUID"); }
        }

        /// <summary>
        /// FundedAccountAssocGUID and BillingAccountGUID are both nullable, so a line can name a
        /// funded program with no account association or account.
        /// </summary>
        private System.Guid? _FundedAccountAssocGUID;
        [Column("FundedAccountAssocGUID")]
        public System.Guid? FundedAccountAssocGUID
        {
            get { return _FundedAccountAssocGUID; }
            set { _FundedAccountAssocGUID = value; MarkColumnModified("FundedAccountAssocGUID"); }
        }

        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// VendorGUID, OrganizationGUID, TypeOfServiceGUID, CustomerCodeGUID and VendorInvoiceGUID
        /// are nullable GUID columns stored next to the Vendor_Name, Organization_Name,
        /// Type_of_Service_ID, Customer_Code and Invoice_Number texts, with nothing here linking
        /// each pair.
        /// </summary>
        private System.Guid? _VendorGUID;
        [Column("VendorGUID")]
        public System.Guid? VendorGUID
        {
            get { return _VendorGUID; }
            set { _VendorGUID = value; MarkColumnModified("VendorGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _TypeOfServiceGUID;
        [Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID
        {
            get { return _TypeOfServiceGUID; }
            set { _TypeOfServiceGUID = value; MarkColumnModified("TypeOfServiceGUID"); }
        }

        private System.Guid? _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        private System.Guid? _VendorInvoiceGUID;
        [Column("VendorInvoiceGUID")]
        public System.Guid? VendorInvoiceGUID
        {
            get { return _VendorInvoiceGUID; }
            set { _VendorInvoiceGUID = value; MarkColumnModified("VendorInvoiceGUID"); }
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

        /// <summary>
        /// The main and detail exchange-rate GUIDs are separate nullable columns, and nothing here
        /// requires the detail to be set only when the main is set.
        /// </summary>
        private System.Guid? _CurrencyExchangeRateDetailGUID;
        [Column("CurrencyExchangeRateDetailGUID")]
        public System.Guid? CurrencyExchangeRateDetailGUID
        {
            get { return _CurrencyExchangeRateDetailGUID; }
            set { _CurrencyExchangeRateDetailGUID = value; MarkColumnModified("CurrencyExchangeRateDetailGUID"); }
        }

        /// <summary>
        /// Validated defaults to false on a new record.
        /// </summary>
        private bool _Validated;
        [Column("Validated")]
        public bool Validated
        {
            get { return _Validated; }
            set { _Validated = value; MarkColumnModified("Validated"); }
        }

        /// <summary>
        /// SubscriberGUID is nullable, so a line need not name a subscriber.
        /// </summary>
        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        /// <summary>
        /// Validated_Date is set on its own, so a row can be validated with no date or carry a date
        /// while Validated is false; neither setter updates the other.
        /// </summary>
        private System.DateTime? _Validated_Date;
        [Column("Validated_Date")]
        public System.DateTime? Validated_Date
        {
            get { return _Validated_Date; }
            set { _Validated_Date = value; MarkColumnModified("Validated_Date"); }
        }
    }
}
