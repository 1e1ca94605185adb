/*
 * Maps one row of the VendorImportedCallRecord table to a serializable object keyed by GUID, with
 * one property per column in the same field, Column attribute and setter pattern. It declares GUID
 * as the primary key with AutoIncrement off, so the key value comes from code rather than the
 * database, and the constructor supplies it by generating a new Guid. Most links to other records
 * are nullable GUIDs, while VendorInvoiceFileGUID and Call_Date_and_Time are non-nullable. Each
 * setter stores the value and then calls the inherited MarkColumnModified with the column's name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// PrimaryKey with AutoIncrement = false tells the mapper that the database does not generate
    /// GUID. An insert must already carry a key value, and the constructor below provides one.
    /// </summary>
    [Serializable]
    [TableName("VendorImportedCallRecord")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorImportedCallRecord : CairsDBRecord<VendorImportedCallRecord>
    {
        /// <summary>
        /// The constructor assigns through the property, not the field, so constructing an object
        /// already calls MarkColumnModified("GUID"). Code that builds an instance and then sets
        /// GUID from existing data replaces the generated value; for a new row, the generated Guid
        /// stands.
        /// </summary>
        public VendorImportedCallRecord()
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
        /// The seven nullable GUIDs from SiteGUID to FundedAccountAssocGUID hold links only as
        /// identifiers, with no text names beside them as VendorImportCallDetailUnbilled has. Any
        /// of them may be null.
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
        /// VendorInvoiceFileGUID is the only non-nullable link besides the key. It always holds a
        /// Guid value, which is the default Guid until set.
        /// </summary>
        private System.Guid _VendorInvoiceFileGUID;
        [Column("VendorInvoiceFileGUID")]
        public System.Guid VendorInvoiceFileGUID
        {
            get { return _VendorInvoiceFileGUID; }
            set { _VendorInvoiceFileGUID = value; MarkColumnModified("VendorInvoiceFileGUID"); }
        }

        /// <summary>
        /// BillingRunGUID is nullable, so a record can exist with no billing run assigned. Setting
        /// it back to null still calls MarkColumnModified.
        /// </summary>
        private System.Guid? _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid? BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        /// <summary>
        /// A single non-nullable DateTime holds both the date and time of the call. A new object
        /// starts at DateTime.MinValue until assigned, and this field cannot be null the way the
        /// split Call_Date and Call_Time fields of the unbilled class can.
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
        /// Item_Type is a nullable byte, so only null or values from 0 to 255 fit. This class gives
        /// those numbers no names or meaning.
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

        /// <summary>
        /// Call_Type, Auth_Code and the location strings below are unconstrained here, and each may
        /// be null.
        /// </summary>
        private string _Call_Type;
        [Column("Call_Type")]
        public string Call_Type
        {
            get { return _Call_Type; }
            set { _Call_Type = value; MarkColumnModified("Call_Type"); }
        }

        private string _Auth_Code;
        [Column("Auth_Code")]
        public string Auth_Code
        {
            get { return _Auth_Code; }
            set { _Auth_Code = value; MarkColumnModified("Auth_Code"); }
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

        private string _Called_Number;
        [Column("Called_Number")]
        public string Called_Number
        {
            get { return _Called_Number; }
            set { _Called_Number = value; MarkColumnModified("Called_Number"); }
        }

        /// <summary>
        /// Duration_In_Seconds (long), Data_Usage_In_KB (double) and Cost (decimal) have the same
        /// types as the matching columns of VendorImportCallDetailUnbilled. Values can be assigned
        /// between the two classes without conversion.
        /// </summary>
        private long _Duration_In_Seconds;
        [Column("Duration_In_Seconds")]
        public long Duration_In_Seconds
        {
            get { return _Duration_In_Seconds; }
            set { _Duration_In_Seconds = value; MarkColumnModified("Duration_In_Seconds"); }
        }

        private double _Data_Usage_In_KB;
        [Column("Data_Usage_In_KB")]
        public double Data_Usage_In_KB
        {
            get { return _Data_Usage_In_KB; }
            set { _Data_Usage_In_KB = value; MarkColumnModified("Data_Usage_In_KB"); }
        }

        private decimal _Cost;
        [Column("Cost")]
        public decimal Cost
        {
            get { return _Cost; }
            set { _Cost = value; MarkColumnModified("Cost"); }
        }

        /// <summary>
        /// The unbilled class holds Exchange_Rate, Currency_Symbol and Billing_Currency as values.
        /// This record holds only a nullable CurrencyExchangeRateDetailGUID plus the nullable
        /// Foreign_Currency amount, and no rate is looked up or applied here.
        /// </summary>
        private System.Guid? _CurrencyExchangeRateDetailGUID;
        [Column("CurrencyExchangeRateDetailGUID")]
        public System.Guid? CurrencyExchangeRateDetailGUID
        {
            get { return _CurrencyExchangeRateDetailGUID; }
            set { _CurrencyExchangeRateDetailGUID = value; MarkColumnModified("CurrencyExchangeRateDetailGUID"); }
        }

        private decimal? _Foreign_Currency;
        [Column("Foreign_Currency")]
        public decimal? Foreign_Currency
        {
            get { return _Foreign_Currency; }
            set { _Foreign_Currency = value; MarkColumnModified("Foreign_Currency"); }
        }

        private string _Tariff;
        [Column("Tariff")]
        public string Tariff
        {
            get { return _Tariff; }
            set { _Tariff = value; MarkColumnModified("Tariff"); }
        }

        /// <summary>
        /// The ten Vendor_Call_Miscellaneous columns mirror those in VendorImportCallDetailUnbilled
        /// by name and string type. Each setter's name must match its Column attribute exactly.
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

        /// <summary>
        /// This is the last column. The class holds no logic beyond storing values and calling
        /// MarkColumnModified, and it performs no validation of the imported call data.
        /// </summary>
        private string _Vendor_Call_Miscellaneous_10;
        [Column("Vendor_Call_Miscellaneous_10")]
        public string Vendor_Call_Miscellaneous_10
        {
            get { return _Vendor_Call_Miscellaneous_10; }
            set { _Vendor_Call_Miscellaneous_10 = value; MarkColumnModified("Vendor_Call_Miscellaneous_10"); }
        }
    }
}
