/*
 * Maps one row of the BillingRunSummaryMenu table into a serializable record whose properties
 * mirror its columns one for one. Values come in through the setters and go out through the
 * getters. Each setter first stores the value in a private backing field. It then passes the
 * column's name to MarkColumnModified, which is inherited from CairsDBRecord, so the base class
 * hears about every column that was assigned. No property computes, converts or validates
 * anything. The row pairs billing-period dates and amounts with both display text and nullable
 * GUID links for site, account, vendor, organization and other lookups.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// [ExplicitColumns] limits mapping to properties that carry a [Column] attribute, so a new
    /// property stays unmapped until it gets one. Unlike Building, no [PrimaryKey] is declared
    /// here. [Serializable] makes runtime serialization copy the private backing fields, not the
    /// properties.
    /// </summary>
    [Serializable]
    [TableName("BillingRunSummaryMenu")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingRunSummaryMenu : CairsDBRecord<BillingRunSummaryMenu>
    {
        /// <summary>
        /// Assign through the GUID property, not this field. Writing _GUID directly skips the
        /// MarkColumnModified call, and the base class never hears of the change.
        /// </summary>
        private System.Guid _GUID;
        /// <summary>
        /// Every property in this class passes MarkColumnModified the same literal that its
        /// [Column] attribute names. When a column is renamed, both strings must be changed
        /// together or they drift apart.
        /// </summary>
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The setter does not compare against the current value. Assigning the same GUID twice
            // still calls MarkColumnModified both times.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// BillingPeriodGUID is non-nullable, unlike the lookup GUIDs further down, so this
        /// property can never report a missing value as null.
        /// </summary>
        private System.Guid _BillingPeriodGUID;
        [Column("BillingPeriodGUID")]
        public System.Guid BillingPeriodGUID
        {
            get { return _BillingPeriodGUID; }
            set { _BillingPeriodGUID = value; MarkColumnModified("BillingPeriodGUID"); }
        }

        /// <summary>
        /// Fiscal_Year_Name is plain text. Nothing here parses it or links it to Billing_Start_Date
        /// or Billing_End_Date.
        /// </summary>
        private string _Fiscal_Year_Name;
        [Column("Fiscal_Year_Name")]
        public string Fiscal_Year_Name
        {
            get { return _Fiscal_Year_Name; }
            set { _Fiscal_Year_Name = value; MarkColumnModified("Fiscal_Year_Name"); }
        }

        /// <summary>
        /// The start and end dates are non-nullable. An instance created in code and never assigned
        /// holds DateTime.MinValue rather than null. Nothing checks that Billing_Start_Date comes
        /// before Billing_End_Date.
        /// </summary>
        private System.DateTime _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        private System.DateTime _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }

        /// <summary>
        /// Completion_Date is nullable, so null is a valid state here and is kept apart from any
        /// real date. Callers reading it must handle HasValue being false.
        /// </summary>
        private System.DateTime? _Completion_Date;
        [Column("Completion_Date")]
        public System.DateTime? Completion_Date
        {
            get { return _Completion_Date; }
            set { _Completion_Date = value; MarkColumnModified("Completion_Date"); }
        }

        /// <summary>
        /// Site, Funded_Program, Account_Number, Customer_Code, Vendor_Name, Invoice_Number,
        /// Exchange_Rate_Type and Organization_Name each have a matching nullable GUID property
        /// further down. Setting the text never updates the GUID, and setting the GUID never
        /// updates the text.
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
        /// Exchange_Rate_Type, Billing_Currency and Exchange_Rate are stored exactly as given. No
        /// conversion happens in this class.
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

        /// <summary>
        /// Exchange_Rate is a nullable decimal. Nothing here multiplies it against Total_Amount or
        /// Foreign_Currency_Total_Amount, so the three values are not kept consistent with one
        /// another.
        /// </summary>
        private decimal? _Exchange_Rate;
        [Column("Exchange_Rate")]
        public decimal? Exchange_Rate
        {
            get { return _Exchange_Rate; }
            set { _Exchange_Rate = value; MarkColumnModified("Exchange_Rate"); }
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

        /// <summary>
        /// Billing_Action_Type and Cost_Type are nullable bytes. Each holds null or a whole number
        /// from 0 to 255, with no meaning attached to any value in this class.
        /// </summary>
        private byte? _Billing_Action_Type;
        [Column("Billing_Action_Type")]
        public byte? Billing_Action_Type
        {
            get { return _Billing_Action_Type; }
            set { _Billing_Action_Type = value; MarkColumnModified("Billing_Action_Type"); }
        }

        private byte? _Cost_Type;
        [Column("Cost_Type")]
        public byte? Cost_Type
        {
            get { return _Cost_Type; }
            set { _Cost_Type = value; MarkColumnModified("Cost_Type"); }
        }

        /// <summary>
        /// Is_Mission_Funded is a nullable bool with three states: true, false and null. Code that
        /// treats null as false has to do so explicitly.
        /// </summary>
        private bool? _Is_Mission_Funded;
        [Column("Is_Mission_Funded")]
        public bool? Is_Mission_Funded
        {
            get { return _Is_Mission_Funded; }
            set { _Is_Mission_Funded = value; MarkColumnModified("Is_Mission_Funded"); }
        }

        /// <summary>
        /// Total_Amount and Foreign_Currency_Total_Amount are separate nullable decimals. Either
        /// one can be null while the other holds a value.
        /// </summary>
        private decimal? _Total_Amount;
        [Column("Total_Amount")]
        public decimal? Total_Amount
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

        /// <summary>
        /// The GUID links from SiteGUID through CurrencyExchangeRateMainGUID are all nullable, so a
        /// row can carry display text with no linked record at all.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _BillingFundedProgramGUID;
        [Column("BillingFundedProgramGUID")]
        public System.Guid? BillingFundedProgramGUID
        {
            get { return _BillingFundedProgramGUID; }
            set { _BillingFundedProgramGUID = value; MarkColumnModified("BillingFundedProgramGUID"); }
        }

        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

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
        /// Billing_Run_Misc_1 through Billing_Run_Misc_10 are ten free-text columns that each
        /// follow the same pattern. Adding another means adding a field, a property and a matching
        /// [Column] literal.
        /// </summary>
        private string _Billing_Run_Misc_1;
        [Column("Billing_Run_Misc_1")]
        public string Billing_Run_Misc_1
        {
            get { return _Billing_Run_Misc_1; }
            set { _Billing_Run_Misc_1 = value; MarkColumnModified("Billing_Run_Misc_1"); }
        }

        private string _Billing_Run_Misc_2;
        [Column("Billing_Run_Misc_2")]
        public string Billing_Run_Misc_2
        {
            get { return _Billing_Run_Misc_2; }
            set { _Billing_Run_Misc_2 = value; MarkColumnModified("Billing_Run_Misc_2"); }
        }

        private string _Billing_Run_Misc_3;
        [Column("Billing_Run_Misc_3")]
        public string Billing_Run_Misc_3
        {
            get { return _Billing_Run_Misc_3; }
            set { _Billing_Run_Misc_3 = value; MarkColumnModified("Billing_Run_Misc_3"); }
        }

        private string _Billing_Run_Misc_4;
        [Column("Billing_Run_Misc_4")]
        public string Billing_Run_Misc_4
        {
            get { return _Billing_Run_Misc_4; }
            set { _Billing_Run_Misc_4 = value; MarkColumnModified("Billing_Run_Misc_4"); }
        }

        private string _Billing_Run_Misc_5;
        [Column("Billing_Run_Misc_5")]
        public string Billing_Run_Misc_5
        {
            get { return _Billing_Run_Misc_5; }
            set { _Billing_Run_Misc_5 = value; MarkColumnModified("Billing_Run_Misc_5"); }
        }

        private string _Billing_Run_Misc_6;
        [Column("Billing_Run_Misc_6")]
        public string Billing_Run_Misc_6
        {
            get { return _Billing_Run_Misc_6; }
            set { _Billing_Run_Misc_6 = value; MarkColumnModified("Billing_Run_Misc_6"); }
        }

        private string _Billing_Run_Misc_7;
        [Column("Billing_Run_Misc_7")]
        public string Billing_Run_Misc_7
        {
            get { return _Billing_Run_Misc_7; }
            set { _Billing_Run_Misc_7 = value; MarkColumnModified("Billing_Run_Misc_7"); }
        }

        private string _Billing_Run_Misc_8;
        [Column("Billing_Run_Misc_8")]
        public string Billing_Run_Misc_8
        {
            get { return _Billing_Run_Misc_8; }
            set { _Billing_Run_Misc_8 = value; MarkColumnModified("Billing_Run_Misc_8"); }
        }

        private string _Billing_Run_Misc_9;
        [Column("Billing_Run_Misc_9")]
        public string Billing_Run_Misc_9
        {
            get { return _Billing_Run_Misc_9; }
            set { _Billing_Run_Misc_9 = value; MarkColumnModified("Billing_Run_Misc_9"); }
        }

        private string _Billing_Run_Misc_10;
        [Column("Billing_Run_Misc_10")]
        public string Billing_Run_Misc_10
        {
            get { return _Billing_Run_Misc_10; }
            set { _Billing_Run_Misc_10 = value; MarkColumnModified("Billing_Run_Misc_10"); }
        }
    }
}
