/*
 * Maps one imported vendor charge to the VendorInvoiceImportedCharge table. It carries the
 * vendor's own fields (item, commercial number, call type, tariff, cost, date, equipment, quantity
 * and ten free-text columns) next to an import-file GUID and nullable GUIDs that tie the charge to
 * a billing run and to site, subscriber, organization, customer code, account, funded program and
 * exchange-rate records. The constructor creates the key, and every setter stores its value and
 * then passes the column name to MarkColumnModified in the CairsDBRecord base.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorInvoiceImportedCharge")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceImportedCharge : CairsDBRecord<VendorInvoiceImportedCharge>
    {
        /// <summary>
        /// Assigning through the property marks the GUID column modified on every new instance,
        /// before any other field is set.
        /// </summary>
        public VendorInvoiceImportedCharge()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // Setters never compare old and new values, so assigning the current value again still
            // marks the column modified.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// The column is named VendorImportFileGUID here, not VendorInvoiceImportFileGUID as on the
        /// raw-row and filter classes, so SQL must use each name as mapped. It is non-nullable and
        /// defaults to Guid.Empty.
        /// </summary>
        private System.Guid _VendorImportFileGUID;
        [Column("VendorImportFileGUID")]
        public System.Guid VendorImportFileGUID
        {
            get { return _VendorImportFileGUID; }
            set { _VendorImportFileGUID = value; MarkColumnModified("VendorImportFileGUID"); }
        }

        /// <summary>
        /// Nullable, and null is the default; assigning null still calls MarkColumnModified.
        /// </summary>
        private System.Guid? _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid? BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        /// <summary>
        /// Nullable byte with no meaning attached to its values, unlike ChargeType below, which
        /// cannot be null.
        /// </summary>
        private byte? _Item_Type;
        [Column("Item_Type")]
        public byte? Item_Type
        {
            get { return _Item_Type; }
            set { _Item_Type = value; MarkColumnModified("Item_Type"); }
        }

        private string _Commercial_Number;
        [Column("Commercial_Number")]
        public string Commercial_Number
        {
            get { return _Commercial_Number; }
            set { _Commercial_Number = value; MarkColumnModified("Commercial_Number"); }
        }

        private string _Call_Type;
        [Column("Call_Type")]
        public string Call_Type
        {
            get { return _Call_Type; }
            set { _Call_Type = value; MarkColumnModified("Call_Type"); }
        }

        /// <summary>
        /// Cost cannot be null and starts at 0, while Foreign_Currency_Cost starts null. For
        /// example, a charge with only a local amount reads Cost 12.50 and Foreign_Currency_Cost
        /// null.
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

        /// <summary>
        /// Null when no timestamp is set; no DateTime kind or time zone is enforced.
        /// </summary>
        private System.DateTime? _Charge_Date_and_Time;
        [Column("Charge_Date_and_Time")]
        public System.DateTime? Charge_Date_and_Time
        {
            get { return _Charge_Date_and_Time; }
            set { _Charge_Date_and_Time = value; MarkColumnModified("Charge_Date_and_Time"); }
        }

        /// <summary>
        /// Non-nullable, so a charge whose type is never set is stored as 0.
        /// </summary>
        private byte _ChargeType;
        [Column("ChargeType")]
        public byte ChargeType
        {
            get { return _ChargeType; }
            set { _ChargeType = value; MarkColumnModified("ChargeType"); }
        }

        /// <summary>
        /// A free-form string with no format check, like the equipment names below.
        /// </summary>
        private string _Order_Number;
        [Column("Order_Number")]
        public string Order_Number
        {
            get { return _Order_Number; }
            set { _Order_Number = value; MarkColumnModified("Order_Number"); }
        }

        private string _Equipment_Name;
        [Column("Equipment_Name")]
        public string Equipment_Name
        {
            get { return _Equipment_Name; }
            set { _Equipment_Name = value; MarkColumnModified("Equipment_Name"); }
        }

        private string _Vendor_Equipment_Name;
        [Column("Vendor_Equipment_Name")]
        public string Vendor_Equipment_Name
        {
            get { return _Vendor_Equipment_Name; }
            set { _Vendor_Equipment_Name = value; MarkColumnModified("Vendor_Equipment_Name"); }
        }

        /// <summary>
        /// A decimal rather than an int, so fractional amounts such as 1.5 are kept.
        /// </summary>
        private decimal? _Quantity;
        [Column("Quantity")]
        public decimal? Quantity
        {
            get { return _Quantity; }
            set { _Quantity = value; MarkColumnModified("Quantity"); }
        }

        /// <summary>
        /// Each link GUID from here on starts null, and its setter performs no check that a
        /// matching record exists.
        /// </summary>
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

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid? _BillingFundedProgramGUID;
        [Column("BillingFundedProgramGUID")]
        public System.Guid? BillingFundedProgramGUID
        {
            get { return _BillingFundedProgramGUID; }
            set { _BillingFundedProgramGUID = value; MarkColumnModified("BillingFundedProgramGUID"); }
        }

        private System.Guid? _FundedAccountAssocGUID;
        [Column("FundedAccountAssocGUID")]
        public System.Guid? FundedAccountAssocGUID
        {
            get { return _FundedAccountAssocGUID; }
            set { _FundedAccountAssocGUID = value; MarkColumnModified("FundedAccountAssocGUID"); }
        }

        /// <summary>
        /// Nullable and set on its own; the class does not require it to be present when
        /// Foreign_Currency_Cost has a value.
        /// </summary>
        private System.Guid? _CurrencyExchangeRateDetailGUID;
        [Column("CurrencyExchangeRateDetailGUID")]
        public System.Guid? CurrencyExchangeRateDetailGUID
        {
            get { return _CurrencyExchangeRateDetailGUID; }
            set { _CurrencyExchangeRateDetailGUID = value; MarkColumnModified("CurrencyExchangeRateDetailGUID"); }
        }

        /// <summary>
        /// Ten free-text vendor columns follow, each a separate nullable string with the same
        /// store-then-mark setter; the class gives them no meaning.
        /// </summary>
        private string _Vendor_Charge_Miscellaneous_1;
        [Column("Vendor_Charge_Miscellaneous_1")]
        public string Vendor_Charge_Miscellaneous_1
        {
            get { return _Vendor_Charge_Miscellaneous_1; }
            set { _Vendor_Charge_Miscellaneous_1 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_1"); }
        }

        private string _Vendor_Charge_Miscellaneous_2;
        [Column("Vendor_Charge_Miscellaneous_2")]
        public string Vendor_Charge_Miscellaneous_2
        {
            get { return _Vendor_Charge_Miscellaneous_2; }
            set { _Vendor_Charge_Miscellaneous_2 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_2"); }
        }

        private string _Vendor_Charge_Miscellaneous_3;
        [Column("Vendor_Charge_Miscellaneous_3")]
        public string Vendor_Charge_Miscellaneous_3
        {
            get { return _Vendor_Charge_Miscellaneous_3; }
            set { _Vendor_Charge_Miscellaneous_3 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_3"); }
        }

        private string _Vendor_Charge_Miscellaneous_4;
        [Column("Vendor_Charge_Miscellaneous_4")]
        public string Vendor_Charge_Miscellaneous_4
        {
            get { return _Vendor_Charge_Miscellaneous_4; }
            set { _Vendor_Charge_Miscellaneous_4 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_4"); }
        }

        private string _Vendor_Charge_Miscellaneous_5;
        [Column("Vendor_Charge_Miscellaneous_5")]
        public string Vendor_Charge_Miscellaneous_5
        {
            get { return _Vendor_Charge_Miscellaneous_5; }
            set { _Vendor_Charge_Miscellaneous_5 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_5"); }
        }

        private string _Vendor_Charge_Miscellaneous_6;
        [Column("Vendor_Charge_Miscellaneous_6")]
        public string Vendor_Charge_Miscellaneous_6
        {
            get { return _Vendor_Charge_Miscellaneous_6; }
            set { _Vendor_Charge_Miscellaneous_6 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_6"); }
        }

        private string _Vendor_Charge_Miscellaneous_7;
        [Column("Vendor_Charge_Miscellaneous_7")]
        public string Vendor_Charge_Miscellaneous_7
        {
            get { return _Vendor_Charge_Miscellaneous_7; }
            set { _Vendor_Charge_Miscellaneous_7 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_7"); }
        }

        private string _Vendor_Charge_Miscellaneous_8;
        [Column("Vendor_Charge_Miscellaneous_8")]
        public string Vendor_Charge_Miscellaneous_8
        {
            get { return _Vendor_Charge_Miscellaneous_8; }
            set { _Vendor_Charge_Miscellaneous_8 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_8"); }
        }

        private string _Vendor_Charge_Miscellaneous_9;
        [Column("Vendor_Charge_Miscellaneous_9")]
        public string Vendor_Charge_Miscellaneous_9
        {
            get { return _Vendor_Charge_Miscellaneous_9; }
            set { _Vendor_Charge_Miscellaneous_9 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_9"); }
        }

        /// <summary>
        /// This is the last mapped column. Because of ExplicitColumns, NPoco ignores any table
        /// column that has no [Column] property here.
        /// </summary>
        private string _Vendor_Charge_Miscellaneous_10;
        [Column("Vendor_Charge_Miscellaneous_10")]
        public string Vendor_Charge_Miscellaneous_10
        {
            get { return _Vendor_Charge_Miscellaneous_10; }
            set { _Vendor_Charge_Miscellaneous_10 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_10"); }
        }
    }
}
