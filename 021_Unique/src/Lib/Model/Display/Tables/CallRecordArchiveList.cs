/*
 * Maps one row of the CallRecordArchiveList table or view to a plain object through the NPoco
 * attributes imported here, with one private field and one public property per column. Each getter
 * returns its field directly. Each setter stores the value and then passes the column's name to
 * MarkColumnModified, which is inherited from CairsDBRecord. The class computes nothing itself;
 * every value is whatever was assigned or loaded.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// [ExplicitColumns] limits mapping to members that carry a [Column] attribute, so a new
    /// property added without one is ignored when rows are read or written. [Serializable] makes
    /// binary serialization store the private backing fields rather than the properties, so the
    /// setters, and their MarkColumnModified calls, do not run when such data is read back. No
    /// [PrimaryKey] is declared here, unlike CallUpdateLog.
    /// </summary>
    [Serializable]
    [TableName("CallRecordArchiveList")]
    [ExplicitColumns]
    [DisplayModel]
    public class CallRecordArchiveList : CairsDBRecord<CallRecordArchiveList>
    {
        /// <summary>
        /// The string passed to MarkColumnModified must match the name in the [Column] attribute
        /// above it. Renaming one without the other makes the setter report a column name that
        /// differs from the mapped one.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// The Guid references from here on are nullable, so a row may carry no value for them,
        /// whereas GUID above is a plain Guid that cannot hold null.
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

        private string _Number;
        [Column("Number")]
        public string Number
        {
            get { return _Number; }
            set { _Number = value; MarkColumnModified("Number"); }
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
        /// Cost is a non-nullable decimal here but decimal? in CallRecordList, so code that copies
        /// rows from that type into this one must decide what a missing cost becomes.
        /// </summary>
        private decimal _Cost;
        [Column("Cost")]
        public decimal Cost
        {
            get { return _Cost; }
            set { _Cost = value; MarkColumnModified("Cost"); }
        }

        /// <summary>
        /// Foreign_Currency is typed as decimal?, so it holds a number that may be null, not a
        /// currency code.
        /// </summary>
        private decimal? _Foreign_Currency;
        [Column("Foreign_Currency")]
        public decimal? Foreign_Currency
        {
            get { return _Foreign_Currency; }
            set { _Foreign_Currency = value; MarkColumnModified("Foreign_Currency"); }
        }

        /// <summary>
        /// Three duration-like columns use different types: Duration is a non-nullable double,
        /// Call_Duration is int? and Minutes is a string. The class does not convert between them,
        /// so each must be set on its own.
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

        private string _Minutes;
        [Column("Minutes")]
        public string Minutes
        {
            get { return _Minutes; }
            set { _Minutes = value; MarkColumnModified("Minutes"); }
        }

        /// <summary>
        /// Billed is typed as a nullable Guid, not a bool, so it holds a reference value rather
        /// than a flag. CallRecordList carries both this column and a separate bool? IsBilled.
        /// </summary>
        private System.Guid? _Billed;
        [Column("Billed")]
        public System.Guid? Billed
        {
            get { return _Billed; }
            set { _Billed = value; MarkColumnModified("Billed"); }
        }

        /// <summary>
        /// Date_Called, Bill_To_Date, Call_Date and Call_Time are all DateTime? with no link
        /// between them in this class; setting one leaves the others unchanged.
        /// </summary>
        private System.DateTime? _Date_Called;
        [Column("Date_Called")]
        public System.DateTime? Date_Called
        {
            get { return _Date_Called; }
            set { _Date_Called = value; MarkColumnModified("Date_Called"); }
        }

        private System.DateTime? _Bill_To_Date;
        [Column("Bill_To_Date")]
        public System.DateTime? Bill_To_Date
        {
            get { return _Bill_To_Date; }
            set { _Bill_To_Date = value; MarkColumnModified("Bill_To_Date"); }
        }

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
    }
}
