/*
 * Maps rows of MissingUnbilledCallRecordAccountsDetails. Each row is one call record with account,
 * subscriber, organization, site and switch links, call date and time, numbers, location, trunk,
 * costs, durations, import-project links, billing state and a pricing flag. No primary key
 * attribute or constructor is present, so GUID holds whatever a caller or the mapper assigns. All
 * properties share one pattern: a private field, and a setter that stores the value and then calls
 * MarkColumnModified with the column name from its Column attribute. Every column except GUID and
 * Duration can hold null.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("MissingUnbilledCallRecordAccountsDetails")]
    [ExplicitColumns]
    [DisplayModel]
    public class MissingUnbilledCallRecordAccountsDetail : CairsDBRecord<MissingUnbilledCallRecordAccountsDetail>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// BACGUID is nullable, like the other link GUIDs in this class, so a row can exist without
        /// it.
        /// </summary>
        private System.Guid? _BACGUID;
        [Column("BACGUID")]
        public System.Guid? BACGUID
        {
            get { return _BACGUID; }
            set { _BACGUID = value; MarkColumnModified("BACGUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// Subscriber, Organization and Site each appear both as a display string and as a nullable
        /// GUID. These are separate columns, so setting one does not change or mark the other.
        /// </summary>
        private string _Subscriber;
        [Column("Subscriber")]
        public string Subscriber
        {
            get { return _Subscriber; }
            set { _Subscriber = value; MarkColumnModified("Subscriber"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid? _OrgGUID;
        [Column("OrgGUID")]
        public System.Guid? OrgGUID
        {
            get { return _OrgGUID; }
            set { _OrgGUID = value; MarkColumnModified("OrgGUID"); }
        }

        private string _Organization;
        [Column("Organization")]
        public string Organization
        {
            get { return _Organization; }
            set { _Organization = value; MarkColumnModified("Organization"); }
        }

        /// <summary>
        /// Org_Code and Site_Code are stored as text beside their names, and nothing in this class
        /// ties a code to its GUID.
        /// </summary>
        private string _Org_Code;
        [Column("Org_Code")]
        public string Org_Code
        {
            get { return _Org_Code; }
            set { _Org_Code = value; MarkColumnModified("Org_Code"); }
        }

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

        private string _Site_Code;
        [Column("Site_Code")]
        public string Site_Code
        {
            get { return _Site_Code; }
            set { _Site_Code = value; MarkColumnModified("Site_Code"); }
        }

        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Call_Date and Call_Time are separate nullable DateTime columns, and Date_Called further
        /// down is a third. Each one is set and marked on its own.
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

        private string _Extension;
        [Column("Extension")]
        public string Extension
        {
            get { return _Extension; }
            set { _Extension = value; MarkColumnModified("Extension"); }
        }

        /// <summary>
        /// Commercial_Number, Called_Number and Extension are strings, so digits, leading zeros and
        /// symbols are kept exactly as supplied.
        /// </summary>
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

        private string _Auth_Code;
        [Column("Auth_Code")]
        public string Auth_Code
        {
            get { return _Auth_Code; }
            set { _Auth_Code = value; MarkColumnModified("Auth_Code"); }
        }

        /// <summary>
        /// Country, State and City are free-text columns, and this class does not check them
        /// against any list.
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

        private string _Switch;
        [Column("Switch")]
        public string Switch
        {
            get { return _Switch; }
            set { _Switch = value; MarkColumnModified("Switch"); }
        }

        private string _Trunk;
        [Column("Trunk")]
        public string Trunk
        {
            get { return _Trunk; }
            set { _Trunk = value; MarkColumnModified("Trunk"); }
        }

        /// <summary>
        /// Cost, Mission_Funded_Cost and Foreign_Currency are nullable decimals. An amount such as
        /// 1.25 is held exactly, and a missing amount reads as null rather than 0.
        /// </summary>
        private decimal? _Cost;
        [Column("Cost")]
        public decimal? Cost
        {
            get { return _Cost; }
            set { _Cost = value; MarkColumnModified("Cost"); }
        }

        private decimal? _Mission_Funded_Cost;
        [Column("Mission_Funded_Cost")]
        public decimal? Mission_Funded_Cost
        {
            get { return _Mission_Funded_Cost; }
            set { _Mission_Funded_Cost = value; MarkColumnModified("Mission_Funded_Cost"); }
        }

        private decimal? _Foreign_Currency;
        [Column("Foreign_Currency")]
        public decimal? Foreign_Currency
        {
            get { return _Foreign_Currency; }
            set { _Foreign_Currency = value; MarkColumnModified("Foreign_Currency"); }
        }

        /// <summary>
        /// Duration is the only numeric column here that cannot hold null; if never assigned, it
        /// reads 0.0. It is separate from the nullable int Call_Duration and the string Minutes,
        /// and setting one does not update the others.
        /// </summary>
        private double _Duration;
        [Column("Duration")]
        public double Duration
        {
            get { return _Duration; }
            set { _Duration = value; MarkColumnModified("Duration"); }
        }

        private int? _Call_Duration;
        [Column("Call_Duration")]
        public int? Call_Duration
        {
            get { return _Call_Duration; }
            set { _Call_Duration = value; MarkColumnModified("Call_Duration"); }
        }

        /// <summary>
        /// Minutes is stored as text, so arithmetic on it needs parsing first, unlike
        /// Call_Duration.
        /// </summary>
        private string _Minutes;
        [Column("Minutes")]
        public string Minutes
        {
            get { return _Minutes; }
            set { _Minutes = value; MarkColumnModified("Minutes"); }
        }

        /// <summary>
        /// Billed is a nullable GUID, while IsBilled below is a nullable bool. They are separate
        /// columns, so assigning one leaves the other unchanged and unmarked.
        /// </summary>
        private System.Guid? _Billed;
        [Column("Billed")]
        public System.Guid? Billed
        {
            get { return _Billed; }
            set { _Billed = value; MarkColumnModified("Billed"); }
        }

        /// <summary>
        /// The three vendor media import GUIDs from here on are each nullable and set
        /// independently.
        /// </summary>
        private System.Guid? _VendorMediaImportProjectGUID;
        [Column("VendorMediaImportProjectGUID")]
        public System.Guid? VendorMediaImportProjectGUID
        {
            get { return _VendorMediaImportProjectGUID; }
            set { _VendorMediaImportProjectGUID = value; MarkColumnModified("VendorMediaImportProjectGUID"); }
        }

        private System.Guid? _VendorMediaImportPrjFileGUID;
        [Column("VendorMediaImportPrjFileGUID")]
        public System.Guid? VendorMediaImportPrjFileGUID
        {
            get { return _VendorMediaImportPrjFileGUID; }
            set { _VendorMediaImportPrjFileGUID = value; MarkColumnModified("VendorMediaImportPrjFileGUID"); }
        }

        private System.Guid? _VendorMediaImportPrjGroupGUID;
        [Column("VendorMediaImportPrjGroupGUID")]
        public System.Guid? VendorMediaImportPrjGroupGUID
        {
            get { return _VendorMediaImportPrjGroupGUID; }
            set { _VendorMediaImportPrjGroupGUID = value; MarkColumnModified("VendorMediaImportPrjGroupGUID"); }
        }

        /// <summary>
        /// Year_Month is text here too, so comparisons on it follow string ordering.
        /// </summary>
        private string _Year_Month;
        [Column("Year_Month")]
        public string Year_Month
        {
            get { return _Year_Month; }
            set { _Year_Month = value; MarkColumnModified("Year_Month"); }
        }

        /// <summary>
        /// IsBilled and Is_Priced are nullable bools, so each has three states: true, false or
        /// null.
        /// </summary>
        private bool? _IsBilled;
        [Column("IsBilled")]
        public bool? IsBilled
        {
            get { return _IsBilled; }
            set { _IsBilled = value; MarkColumnModified("IsBilled"); }
        }

        private System.DateTime? _Date_Called;
        [Column("Date_Called")]
        public System.DateTime? Date_Called
        {
            get { return _Date_Called; }
            set { _Date_Called = value; MarkColumnModified("Date_Called"); }
        }

        /// <summary>
        /// Bill_To_Date is a nullable DateTime that is set independently of Date_Called and
        /// Call_Date.
        /// </summary>
        private System.DateTime? _Bill_To_Date;
        [Column("Bill_To_Date")]
        public System.DateTime? Bill_To_Date
        {
            get { return _Bill_To_Date; }
            set { _Bill_To_Date = value; MarkColumnModified("Bill_To_Date"); }
        }

        private string _Type_of_Service;
        [Column("Type_of_Service")]
        public string Type_of_Service
        {
            get { return _Type_of_Service; }
            set { _Type_of_Service = value; MarkColumnModified("Type_of_Service"); }
        }

        /// <summary>
        /// BilledHistoryGUID is a further nullable link, kept as its own column apart from Billed.
        /// </summary>
        private System.Guid? _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid? BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        /// <summary>
        /// Organization_Path is a plain string, and this class neither parses nor checks its
        /// format.
        /// </summary>
        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }

        /// <summary>
        /// Is_Priced is spelled with an underscore while IsBilled is not. Each setter passes the
        /// exact name from its own Column attribute to MarkColumnModified.
        /// </summary>
        private bool? _Is_Priced;
        [Column("Is_Priced")]
        public bool? Is_Priced
        {
            get { return _Is_Priced; }
            set { _Is_Priced = value; MarkColumnModified("Is_Priced"); }
        }
    }
}
