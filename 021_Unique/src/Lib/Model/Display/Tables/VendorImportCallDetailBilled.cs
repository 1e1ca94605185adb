/*
 * Maps rows of VendorImportCallDetailBilled with the same column names as
 * VendorImportCallDetailAll. The differences are VendorInvoiceGUID, Billing_Run_Creation_Date and
 * Invoice_Date, which are non-nullable value types here. No PrimaryKey attribute is declared and
 * no constructor sets GUID. Each setter stores its value and then reports the column name to
 * MarkColumnModified. When values are moved from the All class, reading .Value from a null
 * Nullable throws InvalidOperationException, so those three need a HasValue check first.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorImportCallDetailBilled")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorImportCallDetailBilled : CairsDBRecord<VendorImportCallDetailBilled>
    {
        /// <summary>
        /// GUID has no key attribute and no default, so it holds whatever the caller or loader
        /// assigns.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Non-nullable, like in VendorImportCallDetailAll.
        /// </summary>
        private System.Guid _VendorInvoiceFileGUID;
        [Column("VendorInvoiceFileGUID")]
        public System.Guid VendorInvoiceFileGUID
        {
            get { return _VendorInvoiceFileGUID; }
            set { _VendorInvoiceFileGUID = value; MarkColumnModified("VendorInvoiceFileGUID"); }
        }

        /// <summary>
        /// A plain Guid here, where the All class has Guid?. This property cannot hold null; on a
        /// new instance it holds the Guid type default until set.
        /// </summary>
        private System.Guid _VendorInvoiceGUID;
        [Column("VendorInvoiceGUID")]
        public System.Guid VendorInvoiceGUID
        {
            get { return _VendorInvoiceGUID; }
            set { _VendorInvoiceGUID = value; MarkColumnModified("VendorInvoiceGUID"); }
        }

        /// <summary>
        /// Call_Date and Call_Time stay nullable in this class too. They are separate columns, and
        /// no member here combines them into one value.
        /// </summary>
        private System.DateTime? _Call_Date;
        [Column("Call_Date")]
        public System.DateTime? Call_Date
        {
            get { return _Call_Date; }
            set { _Call_Date = value; MarkColumnModified("Call_Date"); }
        }

        private System.DateTime? _Call_Time;
        [Column("Call_Time")]
        public System.DateTime? Call_Time
        {
            get { return _Call_Time; }
            set { _Call_Time = value; MarkColumnModified("Call_Time"); }
        }

        /// <summary>
        /// Extension and Customer_Code are plain strings stored as given, with no trimming or
        /// validation.
        /// </summary>
        private string _Extension;
        [Column("Extension")]
        public string Extension
        {
            get { return _Extension; }
            set { _Extension = value; MarkColumnModified("Extension"); }
        }

        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        /// <summary>
        /// SiteGUID and Site are independent columns. Setting one does not change the other, so
        /// updates should set both.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// Organization key, name and path are each independent. None is computed from the others.
        /// </summary>
        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }

        /// <summary>
        /// Commercial_Number is a plain string, independent of Called_Number further down.
        /// </summary>
        private string _Commercial_Number;
        [Column("Commercial_Number")]
        public string Commercial_Number
        {
            get { return _Commercial_Number; }
            set { _Commercial_Number = value; MarkColumnModified("Commercial_Number"); }
        }

        /// <summary>
        /// Call_Type and Auth_Code are free text with no allowed-value check.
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

        /// <summary>
        /// Country, State and City are separate strings, and the class does not check them against
        /// each other.
        /// </summary>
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
        /// long?, so null means no duration value, and a present value may exceed the int range.
        /// </summary>
        private long? _Duration_In_Seconds;
        [Column("Duration_In_Seconds")]
        public long? Duration_In_Seconds
        {
            get { return _Duration_In_Seconds; }
            set { _Duration_In_Seconds = value; MarkColumnModified("Duration_In_Seconds"); }
        }

        /// <summary>
        /// double?, binary floating point, unlike the decimal amount columns. Aggregates may carry
        /// small rounding differences.
        /// </summary>
        private double? _Data_Usage_In_KB;
        [Column("Data_Usage_In_KB")]
        public double? Data_Usage_In_KB
        {
            get { return _Data_Usage_In_KB; }
            set { _Data_Usage_In_KB = value; MarkColumnModified("Data_Usage_In_KB"); }
        }

        /// <summary>
        /// Non-nullable decimal, so Cost is 0 on a new instance until set and is never null.
        /// </summary>
        private decimal _Cost;
        [Column("Cost")]
        public decimal Cost
        {
            get { return _Cost; }
            set { _Cost = value; MarkColumnModified("Cost"); }
        }

        /// <summary>
        /// Currency_Symbol and Billing_Currency are kept as separate strings. The class does not
        /// check that they match.
        /// </summary>
        private string _Currency_Symbol;
        [Column("Currency_Symbol")]
        public string Currency_Symbol
        {
            get { return _Currency_Symbol; }
            set { _Currency_Symbol = value; MarkColumnModified("Currency_Symbol"); }
        }

        private string _Billing_Currency;
        [Column("Billing_Currency")]
        public string Billing_Currency
        {
            get { return _Billing_Currency; }
            set { _Billing_Currency = value; MarkColumnModified("Billing_Currency"); }
        }

        /// <summary>
        /// Exchange_Rate and Foreign_Currency remain decimal? here. The class does no conversion
        /// between them and Cost.
        /// </summary>
        private decimal? _Exchange_Rate;
        [Column("Exchange_Rate")]
        public decimal? Exchange_Rate
        {
            get { return _Exchange_Rate; }
            set { _Exchange_Rate = value; MarkColumnModified("Exchange_Rate"); }
        }

        private string _Tariff;
        [Column("Tariff")]
        public string Tariff
        {
            get { return _Tariff; }
            set { _Tariff = value; MarkColumnModified("Tariff"); }
        }

        private decimal? _Foreign_Currency;
        [Column("Foreign_Currency")]
        public decimal? Foreign_Currency
        {
            get { return _Foreign_Currency; }
            set { _Foreign_Currency = value; MarkColumnModified("Foreign_Currency"); }
        }

        /// <summary>
        /// Ten miscellaneous string columns follow, mapped identically. A new one needs both a
        /// Column attribute and a matching name in MarkColumnModified.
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
        /// The last of the ten miscellaneous columns.
        /// </summary>
        private string _Vendor_Call_Miscellaneous_10;
        [Column("Vendor_Call_Miscellaneous_10")]
        public string Vendor_Call_Miscellaneous_10
        {
            get { return _Vendor_Call_Miscellaneous_10; }
            set { _Vendor_Call_Miscellaneous_10 = value; MarkColumnModified("Vendor_Call_Miscellaneous_10"); }
        }

        /// <summary>
        /// Non-nullable here, unlike the All class. A new instance holds the default DateTime value
        /// until set, so code creating records must assign a real date explicitly.
        /// </summary>
        private System.DateTime _Billing_Run_Creation_Date;
        [Column("Billing_Run_Creation_Date")]
        public System.DateTime Billing_Run_Creation_Date
        {
            get { return _Billing_Run_Creation_Date; }
            set { _Billing_Run_Creation_Date = value; MarkColumnModified("Billing_Run_Creation_Date"); }
        }

        /// <summary>
        /// A plain string and may be null, even though Invoice_Date below is non-nullable.
        /// </summary>
        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        /// <summary>
        /// Non-nullable DateTime, like Billing_Run_Creation_Date. Copying from the All class needs
        /// a HasValue check on the source first.
        /// </summary>
        private System.DateTime _Invoice_Date;
        [Column("Invoice_Date")]
        public System.DateTime Invoice_Date
        {
            get { return _Invoice_Date; }
            set { _Invoice_Date = value; MarkColumnModified("Invoice_Date"); }
        }

        /// <summary>
        /// Vendor_Name and Customer_Number are stored as text. The class performs no lookup against
        /// other tables.
        /// </summary>
        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        private string _Customer_Number;
        [Column("Customer_Number")]
        public string Customer_Number
        {
            get { return _Customer_Number; }
            set { _Customer_Number = value; MarkColumnModified("Customer_Number"); }
        }

        /// <summary>
        /// The last mapped column. Its setter reports the column name like every other setter in
        /// the class.
        /// </summary>
        private string _File_Name;
        [Column("File_Name")]
        public string File_Name
        {
            get { return _File_Name; }
            set { _File_Name = value; MarkColumnModified("File_Name"); }
        }
    }
}
