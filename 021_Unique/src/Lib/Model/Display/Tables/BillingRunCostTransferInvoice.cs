/*
 * Maps rows of BillingRunCostTransferInvoices to objects holding invoice data for a billing run.
 * Each row carries vendor and invoice details, discrepancy and total amounts in both base and
 * foreign currency, and currency references. It also has fifteen text, ten nullable bool and five
 * nullable date miscellaneous slots, plus notes and a BillingPeriodRunGUID. The class declares no
 * PrimaryKey and has no constructor, so nothing assigns GUID automatically. Apart from
 * BillingPeriodRunGUID, every column is a nullable type.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Runtime serialization of a [Serializable] class copies its fields rather than its
    /// properties, so the private backing fields are what get serialized.
    /// </summary>
    [Serializable]
    [TableName("BillingRunCostTransferInvoices")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingRunCostTransferInvoice : CairsDBRecord<BillingRunCostTransferInvoice>
    {
        /// <summary>
        /// GUID is a nullable Guid here, so a new instance holds null rather than a generated key.
        /// </summary>
        private System.Guid? _GUID;
        [Column("GUID")]
        public System.Guid? GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// BillingRunGUID is nullable, while BillingPeriodRunGUID at the end of the class is not.
        /// The class stores the two run references independently and never sets one from the other.
        /// </summary>
        private System.Guid? _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid? BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        /// <summary>
        /// VendorGUID and Vendor_Name are stored side by side. Assigning one leaves the other
        /// unchanged, so keeping them consistent is up to the caller.
        /// </summary>
        private System.Guid? _VendorGUID;
        [Column("VendorGUID")]
        public System.Guid? VendorGUID
        {
            get { return _VendorGUID; }
            set { _VendorGUID = value; MarkColumnModified("VendorGUID"); }
        }

        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        /// <summary>
        /// Invoice_Number is a string, so any leading zeros or letters are kept exactly as given.
        /// </summary>
        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        /// <summary>
        /// Invoice_Date is nullable and is not compared with Payment_Due_Date or any of the
        /// miscellaneous dates.
        /// </summary>
        private System.DateTime? _Invoice_Date;
        [Column("Invoice_Date")]
        public System.DateTime? Invoice_Date
        {
            get { return _Invoice_Date; }
            set { _Invoice_Date = value; MarkColumnModified("Invoice_Date"); }
        }

        /// <summary>
        /// The base and foreign-currency discrepancy amounts are separate nullable decimals, and no
        /// conversion links them. For example, setting 100.00 here leaves the foreign amount null
        /// until it is assigned on its own.
        /// </summary>
        private decimal? _Discrepancy_Transfer_Amount;
        [Column("Discrepancy_Transfer_Amount")]
        public decimal? Discrepancy_Transfer_Amount
        {
            get { return _Discrepancy_Transfer_Amount; }
            set { _Discrepancy_Transfer_Amount = value; MarkColumnModified("Discrepancy_Transfer_Amount"); }
        }

        private decimal? _Foreign_Currency_Discrepancy_Transfer_Amount;
        [Column("Foreign_Currency_Discrepancy_Transfer_Amount")]
        public decimal? Foreign_Currency_Discrepancy_Transfer_Amount
        {
            get { return _Foreign_Currency_Discrepancy_Transfer_Amount; }
            set { _Foreign_Currency_Discrepancy_Transfer_Amount = value; MarkColumnModified("Foreign_Currency_Discrepancy_Transfer_Amount"); }
        }

        /// <summary>
        /// Payment_Due_Date is nullable, and nothing checks that it falls after Invoice_Date.
        /// </summary>
        private System.DateTime? _Payment_Due_Date;
        [Column("Payment_Due_Date")]
        public System.DateTime? Payment_Due_Date
        {
            get { return _Payment_Due_Date; }
            set { _Payment_Due_Date = value; MarkColumnModified("Payment_Due_Date"); }
        }

        /// <summary>
        /// Customer_Number is free text and is not tied to any GUID reference by this class.
        /// </summary>
        private string _Customer_Number;
        [Column("Customer_Number")]
        public string Customer_Number
        {
            get { return _Customer_Number; }
            set { _Customer_Number = value; MarkColumnModified("Customer_Number"); }
        }

        /// <summary>
        /// The exchange-rate reference and the Billing_Currency text are stored as given. This
        /// class performs no lookup or conversion with them.
        /// </summary>
        private System.Guid? _CurrencyExchangeRateMainGUID;
        [Column("CurrencyExchangeRateMainGUID")]
        public System.Guid? CurrencyExchangeRateMainGUID
        {
            get { return _CurrencyExchangeRateMainGUID; }
            set { _CurrencyExchangeRateMainGUID = value; MarkColumnModified("CurrencyExchangeRateMainGUID"); }
        }

        private string _Billing_Currency;
        [Column("Billing_Currency")]
        public string Billing_Currency
        {
            get { return _Billing_Currency; }
            set { _Billing_Currency = value; MarkColumnModified("Billing_Currency"); }
        }

        /// <summary>
        /// The total pair works like the discrepancy pair: two independent nullable decimals.
        /// Neither total is computed from the discrepancy amounts or from each other.
        /// </summary>
        private decimal? _Total_Invoice_Amount;
        [Column("Total_Invoice_Amount")]
        public decimal? Total_Invoice_Amount
        {
            get { return _Total_Invoice_Amount; }
            set { _Total_Invoice_Amount = value; MarkColumnModified("Total_Invoice_Amount"); }
        }

        private decimal? _Foreign_Currency_Total_Invoice_Amount;
        [Column("Foreign_Currency_Total_Invoice_Amount")]
        public decimal? Foreign_Currency_Total_Invoice_Amount
        {
            get { return _Foreign_Currency_Total_Invoice_Amount; }
            set { _Foreign_Currency_Total_Invoice_Amount = value; MarkColumnModified("Foreign_Currency_Total_Invoice_Amount"); }
        }

        /// <summary>
        /// The miscellaneous text slots run from 1 to 15 without gaps, and each maps to the column
        /// of the same name. Their setters accept any string, including null. Adding a slot means a
        /// new field, property, Column attribute and matching MarkColumnModified argument.
        /// </summary>
        private string _Miscellaneous_Invoice_Information_1;
        [Column("Miscellaneous_Invoice_Information_1")]
        public string Miscellaneous_Invoice_Information_1
        {
            get { return _Miscellaneous_Invoice_Information_1; }
            set { _Miscellaneous_Invoice_Information_1 = value; MarkColumnModified("Miscellaneous_Invoice_Information_1"); }
        }

        private string _Miscellaneous_Invoice_Information_2;
        [Column("Miscellaneous_Invoice_Information_2")]
        public string Miscellaneous_Invoice_Information_2
        {
            get { return _Miscellaneous_Invoice_Information_2; }
            set { _Miscellaneous_Invoice_Information_2 = value; MarkColumnModified("Miscellaneous_Invoice_Information_2"); }
        }

        private string _Miscellaneous_Invoice_Information_3;
        [Column("Miscellaneous_Invoice_Information_3")]
        public string Miscellaneous_Invoice_Information_3
        {
            get { return _Miscellaneous_Invoice_Information_3; }
            set { _Miscellaneous_Invoice_Information_3 = value; MarkColumnModified("Miscellaneous_Invoice_Information_3"); }
        }

        private string _Miscellaneous_Invoice_Information_4;
        [Column("Miscellaneous_Invoice_Information_4")]
        public string Miscellaneous_Invoice_Information_4
        {
            get { return _Miscellaneous_Invoice_Information_4; }
            set { _Miscellaneous_Invoice_Information_4 = value; MarkColumnModified("Miscellaneous_Invoice_Information_4"); }
        }

        private string _Miscellaneous_Invoice_Information_5;
        [Column("Miscellaneous_Invoice_Information_5")]
        public string Miscellaneous_Invoice_Information_5
        {
            get { return _Miscellaneous_Invoice_Information_5; }
            set { _Miscellaneous_Invoice_Information_5 = value; MarkColumnModified("Miscellaneous_Invoice_Information_5"); }
        }

        private string _Miscellaneous_Invoice_Information_6;
        [Column("Miscellaneous_Invoice_Information_6")]
        public string Miscellaneous_Invoice_Information_6
        {
            get { return _Miscellaneous_Invoice_Information_6; }
            set { _Miscellaneous_Invoice_Information_6 = value; MarkColumnModified("Miscellaneous_Invoice_Information_6"); }
        }

        private string _Miscellaneous_Invoice_Information_7;
        [Column("Miscellaneous_Invoice_Information_7")]
        public string Miscellaneous_Invoice_Information_7
        {
            get { return _Miscellaneous_Invoice_Information_7; }
            set { _Miscellaneous_Invoice_Information_7 = value; MarkColumnModified("Miscellaneous_Invoice_Information_7"); }
        }

        private string _Miscellaneous_Invoice_Information_8;
        [Column("Miscellaneous_Invoice_Information_8")]
        public string Miscellaneous_Invoice_Information_8
        {
            get { return _Miscellaneous_Invoice_Information_8; }
            set { _Miscellaneous_Invoice_Information_8 = value; MarkColumnModified("Miscellaneous_Invoice_Information_8"); }
        }

        private string _Miscellaneous_Invoice_Information_9;
        [Column("Miscellaneous_Invoice_Information_9")]
        public string Miscellaneous_Invoice_Information_9
        {
            get { return _Miscellaneous_Invoice_Information_9; }
            set { _Miscellaneous_Invoice_Information_9 = value; MarkColumnModified("Miscellaneous_Invoice_Information_9"); }
        }

        /// <summary>
        /// The Column attribute and the string passed to MarkColumnModified are separate literals.
        /// Renaming a column means changing both, otherwise the setter reports a name that differs
        /// from the mapped column.
        /// </summary>
        private string _Miscellaneous_Invoice_Information_10;
        [Column("Miscellaneous_Invoice_Information_10")]
        public string Miscellaneous_Invoice_Information_10
        {
            get { return _Miscellaneous_Invoice_Information_10; }
            set { _Miscellaneous_Invoice_Information_10 = value; MarkColumnModified("Miscellaneous_Invoice_Information_10"); }
        }

        private string _Miscellaneous_Invoice_Information_11;
        [Column("Miscellaneous_Invoice_Information_11")]
        public string Miscellaneous_Invoice_Information_11
        {
            get { return _Miscellaneous_Invoice_Information_11; }
            set { _Miscellaneous_Invoice_Information_11 = value; MarkColumnModified("Miscellaneous_Invoice_Information_11"); }
        }

        private string _Miscellaneous_Invoice_Information_12;
        [Column("Miscellaneous_Invoice_Information_12")]
        public string Miscellaneous_Invoice_Information_12
        {
            get { return _Miscellaneous_Invoice_Information_12; }
            set { _Miscellaneous_Invoice_Information_12 = value; MarkColumnModified("Miscellaneous_Invoice_Information_12"); }
        }

        private string _Miscellaneous_Invoice_Information_13;
        [Column("Miscellaneous_Invoice_Information_13")]
        public string Miscellaneous_Invoice_Information_13
        {
            get { return _Miscellaneous_Invoice_Information_13; }
            set { _Miscellaneous_Invoice_Information_13 = value; MarkColumnModified("Miscellaneous_Invoice_Information_13"); }
        }

        private string _Miscellaneous_Invoice_Information_14;
        [Column("Miscellaneous_Invoice_Information_14")]
        public string Miscellaneous_Invoice_Information_14
        {
            get { return _Miscellaneous_Invoice_Information_14; }
            set { _Miscellaneous_Invoice_Information_14 = value; MarkColumnModified("Miscellaneous_Invoice_Information_14"); }
        }

        /// <summary>
        /// This is the last of the text slots; the numbering restarts at 1 for the bool slots that
        /// follow.
        /// </summary>
        private string _Miscellaneous_Invoice_Information_15;
        [Column("Miscellaneous_Invoice_Information_15")]
        public string Miscellaneous_Invoice_Information_15
        {
            get { return _Miscellaneous_Invoice_Information_15; }
            set { _Miscellaneous_Invoice_Information_15 = value; MarkColumnModified("Miscellaneous_Invoice_Information_15"); }
        }

        /// <summary>
        /// The ten state slots are nullable bools, so an unset slot (null) stays distinct from
        /// false. A bool? cannot be used directly as an if condition, so readers need a null check,
        /// GetValueOrDefault, or a comparison such as == true.
        /// </summary>
        private bool? _Miscellaneous_Invoice_State_1;
        [Column("Miscellaneous_Invoice_State_1")]
        public bool? Miscellaneous_Invoice_State_1
        {
            get { return _Miscellaneous_Invoice_State_1; }
            set { _Miscellaneous_Invoice_State_1 = value; MarkColumnModified("Miscellaneous_Invoice_State_1"); }
        }

        private bool? _Miscellaneous_Invoice_State_2;
        [Column("Miscellaneous_Invoice_State_2")]
        public bool? Miscellaneous_Invoice_State_2
        {
            get { return _Miscellaneous_Invoice_State_2; }
            set { _Miscellaneous_Invoice_State_2 = value; MarkColumnModified("Miscellaneous_Invoice_State_2"); }
        }

        private bool? _Miscellaneous_Invoice_State_3;
        [Column("Miscellaneous_Invoice_State_3")]
        public bool? Miscellaneous_Invoice_State_3
        {
            get { return _Miscellaneous_Invoice_State_3; }
            set { _Miscellaneous_Invoice_State_3 = value; MarkColumnModified("Miscellaneous_Invoice_State_3"); }
        }

        private bool? _Miscellaneous_Invoice_State_4;
        [Column("Miscellaneous_Invoice_State_4")]
        public bool? Miscellaneous_Invoice_State_4
        {
            get { return _Miscellaneous_Invoice_State_4; }
            set { _Miscellaneous_Invoice_State_4 = value; MarkColumnModified("Miscellaneous_Invoice_State_4"); }
        }

        private bool? _Miscellaneous_Invoice_State_5;
        [Column("Miscellaneous_Invoice_State_5")]
        public bool? Miscellaneous_Invoice_State_5
        {
            get { return _Miscellaneous_Invoice_State_5; }
            set { _Miscellaneous_Invoice_State_5 = value; MarkColumnModified("Miscellaneous_Invoice_State_5"); }
        }

        private bool? _Miscellaneous_Invoice_State_6;
        [Column("Miscellaneous_Invoice_State_6")]
        public bool? Miscellaneous_Invoice_State_6
        {
            get { return _Miscellaneous_Invoice_State_6; }
            set { _Miscellaneous_Invoice_State_6 = value; MarkColumnModified("Miscellaneous_Invoice_State_6"); }
        }

        /// <summary>
        /// Each state slot is independent; setting one never changes another, so combinations such
        /// as slot 7 true and slot 8 null are stored as given.
        /// </summary>
        private bool? _Miscellaneous_Invoice_State_7;
        [Column("Miscellaneous_Invoice_State_7")]
        public bool? Miscellaneous_Invoice_State_7
        {
            get { return _Miscellaneous_Invoice_State_7; }
            set { _Miscellaneous_Invoice_State_7 = value; MarkColumnModified("Miscellaneous_Invoice_State_7"); }
        }

        private bool? _Miscellaneous_Invoice_State_8;
        [Column("Miscellaneous_Invoice_State_8")]
        public bool? Miscellaneous_Invoice_State_8
        {
            get { return _Miscellaneous_Invoice_State_8; }
            set { _Miscellaneous_Invoice_State_8 = value; MarkColumnModified("Miscellaneous_Invoice_State_8"); }
        }

        private bool? _Miscellaneous_Invoice_State_9;
        [Column("Miscellaneous_Invoice_State_9")]
        public bool? Miscellaneous_Invoice_State_9
        {
            get { return _Miscellaneous_Invoice_State_9; }
            set { _Miscellaneous_Invoice_State_9 = value; MarkColumnModified("Miscellaneous_Invoice_State_9"); }
        }

        private bool? _Miscellaneous_Invoice_State_10;
        [Column("Miscellaneous_Invoice_State_10")]
        public bool? Miscellaneous_Invoice_State_10
        {
            get { return _Miscellaneous_Invoice_State_10; }
            set { _Miscellaneous_Invoice_State_10 = value; MarkColumnModified("Miscellaneous_Invoice_State_10"); }
        }

        /// <summary>
        /// The five date slots are nullable DateTime values, with no ordering among them and no
        /// check against Invoice_Date or Payment_Due_Date.
        /// </summary>
        private System.DateTime? _Miscellaneous_Invoice_Date_1;
        [Column("Miscellaneous_Invoice_Date_1")]
        public System.DateTime? Miscellaneous_Invoice_Date_1
        {
            get { return _Miscellaneous_Invoice_Date_1; }
            set { _Miscellaneous_Invoice_Date_1 = value; MarkColumnModified("Miscellaneous_Invoice_Date_1"); }
        }

        private System.DateTime? _Miscellaneous_Invoice_Date_2;
        [Column("Miscellaneous_Invoice_Date_2")]
        public System.DateTime? Miscellaneous_Invoice_Date_2
        {
            get { return _Miscellaneous_Invoice_Date_2; }
            set { _Miscellaneous_Invoice_Date_2 = value; MarkColumnModified("Miscellaneous_Invoice_Date_2"); }
        }

        private System.DateTime? _Miscellaneous_Invoice_Date_3;
        [Column("Miscellaneous_Invoice_Date_3")]
        public System.DateTime? Miscellaneous_Invoice_Date_3
        {
            get { return _Miscellaneous_Invoice_Date_3; }
            set { _Miscellaneous_Invoice_Date_3 = value; MarkColumnModified("Miscellaneous_Invoice_Date_3"); }
        }

        private System.DateTime? _Miscellaneous_Invoice_Date_4;
        [Column("Miscellaneous_Invoice_Date_4")]
        public System.DateTime? Miscellaneous_Invoice_Date_4
        {
            get { return _Miscellaneous_Invoice_Date_4; }
            set { _Miscellaneous_Invoice_Date_4 = value; MarkColumnModified("Miscellaneous_Invoice_Date_4"); }
        }

        private System.DateTime? _Miscellaneous_Invoice_Date_5;
        [Column("Miscellaneous_Invoice_Date_5")]
        public System.DateTime? Miscellaneous_Invoice_Date_5
        {
            get { return _Miscellaneous_Invoice_Date_5; }
            set { _Miscellaneous_Invoice_Date_5 = value; MarkColumnModified("Miscellaneous_Invoice_Date_5"); }
        }

        /// <summary>
        /// Invoice_Notes accepts any string, including null, with no length check in the setter.
        /// </summary>
        private string _Invoice_Notes;
        [Column("Invoice_Notes")]
        public string Invoice_Notes
        {
            get { return _Invoice_Notes; }
            set { _Invoice_Notes = value; MarkColumnModified("Invoice_Notes"); }
        }

        /// <summary>
        /// BillingPeriodRunGUID is the only column in this class whose type cannot be null. With no
        /// constructor, nothing assigns it here, so it keeps its default until a caller sets it.
        /// </summary>
        private System.Guid _BillingPeriodRunGUID;
        [Column("BillingPeriodRunGUID")]
        public System.Guid BillingPeriodRunGUID
        {
            get { return _BillingPeriodRunGUID; }
            set { _BillingPeriodRunGUID = value; MarkColumnModified("BillingPeriodRunGUID"); }
        }
    }
}
