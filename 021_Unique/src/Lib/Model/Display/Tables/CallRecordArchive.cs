/*
 * Maps one row of the CallRecordArchive table with exactly the columns and types of CallRecord,
 * from its GUID key through CustomerCodeGUID, so a call record's values can be copied property by
 * property between the two types. The constructor generates a GUID, and because the key is
 * declared with AutoIncrement = false, that GUID is the value used as the key rather than one the
 * database produces. Each setter writes its backing field first and then calls MarkColumnModified
 * with the column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Only the TableName value separates this mapping from CallRecord's; the attributes are
    /// otherwise the same, so the same object shape reads from or writes to a different table.
    /// </summary>
    [Serializable]
    [TableName("CallRecordArchive")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CallRecordArchive : CairsDBRecord<CallRecordArchive>
    {
        /// <summary>
        /// A copied archive row keeps its own generated GUID unless GUID is assigned from the
        /// source record after construction.
        /// </summary>
        public CallRecordArchive()
        {
            GUID = Guid.NewGuid();
        }

        /// <summary>
        /// The backing field is written before MarkColumnModified is called, so by the time the
        /// base class receives the column name, the new value is already in place.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// BACGUID, BASGUID, OrgGUID, SiteGUID and SwitchGUID all accept null here, matching
        /// CallRecord, so a copy never has to invent a value for a missing link.
        /// </summary>
        private System.Guid? _BACGUID;
        [Column("BACGUID")]
        public System.Guid? BACGUID
        {
            get { return _BACGUID; }
            set { _BACGUID = value; MarkColumnModified("BACGUID"); }
        }

        private System.Guid? _BASGUID;
        [Column("BASGUID")]
        public System.Guid? BASGUID
        {
            get { return _BASGUID; }
            set { _BASGUID = value; MarkColumnModified("BASGUID"); }
        }

        private System.Guid? _OrgGUID;
        [Column("OrgGUID")]
        public System.Guid? OrgGUID
        {
            get { return _OrgGUID; }
            set { _OrgGUID = value; MarkColumnModified("OrgGUID"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Copying Call_Date from a record that never set it carries DateTime.MinValue across,
        /// since the field is non-nullable.
        /// </summary>
        private System.DateTime _Call_Date;
        [Column("Call_Date")]
        public System.DateTime Call_Date
        {
            get { return _Call_Date; }
            set { _Call_Date = value; MarkColumnModified("Call_Date"); }
        }

        /// <summary>
        /// String columns take any value, including null; the Column attribute only names the table
        /// column and sets no length or format.
        /// </summary>
        private string _Extension;
        [Column("Extension")]
        public string Extension
        {
            get { return _Extension; }
            set { _Extension = value; MarkColumnModified("Extension"); }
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

        private string _Trunk;
        [Column("Trunk")]
        public string Trunk
        {
            get { return _Trunk; }
            set { _Trunk = value; MarkColumnModified("Trunk"); }
        }

        /// <summary>
        /// Cost and Duration are non-nullable, so an archived row always holds a number for each, 0
        /// when the source had none assigned.
        /// </summary>
        private decimal _Cost;
        [Column("Cost")]
        public decimal Cost
        {
            get { return _Cost; }
            set { _Cost = value; MarkColumnModified("Cost"); }
        }

        private double _Duration;
        [Column("Duration")]
        public double Duration
        {
            get { return _Duration; }
            set { _Duration = value; MarkColumnModified("Duration"); }
        }

        /// <summary>
        /// BilledHistoryGUID and BillingRunGUID are separate nullable links; either can be null
        /// while the other holds a value.
        /// </summary>
        private System.Guid? _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid? BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        private bool? _Extension_Updated;
        [Column("Extension_Updated")]
        public bool? Extension_Updated
        {
            get { return _Extension_Updated; }
            set { _Extension_Updated = value; MarkColumnModified("Extension_Updated"); }
        }

        /// <summary>
        /// Foreign_Currency and Cost are separate columns, with no conversion between them in this
        /// class.
        /// </summary>
        private decimal? _Foreign_Currency;
        [Column("Foreign_Currency")]
        public decimal? Foreign_Currency
        {
            get { return _Foreign_Currency; }
            set { _Foreign_Currency = value; MarkColumnModified("Foreign_Currency"); }
        }

        private bool? _Cell_Phone_Imported;
        [Column("Cell_Phone_Imported")]
        public bool? Cell_Phone_Imported
        {
            get { return _Cell_Phone_Imported; }
            set { _Cell_Phone_Imported = value; MarkColumnModified("Cell_Phone_Imported"); }
        }

        /// <summary>
        /// The vendor media import GUIDs for project, file and group are stored exactly as given
        /// and may each be null.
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
        /// Call_Duration is an int? while Duration is a double; for example, a Duration of 90.5 has
        /// no exact int form, so the two columns are kept and assigned separately.
        /// </summary>
        private int? _Call_Duration;
        [Column("Call_Duration")]
        public int? Call_Duration
        {
            get { return _Call_Duration; }
            set { _Call_Duration = value; MarkColumnModified("Call_Duration"); }
        }

        /// <summary>
        /// Minutes holds text, not a number, so values such as "1.5" and "01:30" are both accepted
        /// unchanged.
        /// </summary>
        private string _Minutes;
        [Column("Minutes")]
        public string Minutes
        {
            get { return _Minutes; }
            set { _Minutes = value; MarkColumnModified("Minutes"); }
        }

        /// <summary>
        /// Year_Month is a string and is not derived from Call_Date or Date_Called here; assigning
        /// one leaves the others unchanged.
        /// </summary>
        private string _Year_Month;
        [Column("Year_Month")]
        public string Year_Month
        {
            get { return _Year_Month; }
            set { _Year_Month = value; MarkColumnModified("Year_Month"); }
        }

        /// <summary>
        /// IsBilled and Is_Priced are nullable bools, so copying must keep null as null rather than
        /// turning it into false.
        /// </summary>
        private bool? _IsBilled;
        [Column("IsBilled")]
        public bool? IsBilled
        {
            get { return _IsBilled; }
            set { _IsBilled = value; MarkColumnModified("IsBilled"); }
        }

        /// <summary>
        /// Because Date_Called is nullable, an archived row can carry no second date while
        /// Call_Date still holds one.
        /// </summary>
        private System.DateTime? _Date_Called;
        [Column("Date_Called")]
        public System.DateTime? Date_Called
        {
            get { return _Date_Called; }
            set { _Date_Called = value; MarkColumnModified("Date_Called"); }
        }

        private bool? _Is_Priced;
        [Column("Is_Priced")]
        public bool? Is_Priced
        {
            get { return _Is_Priced; }
            set { _Is_Priced = value; MarkColumnModified("Is_Priced"); }
        }

        /// <summary>
        /// The last three link GUIDs follow the same pattern: each is nullable and independent, and
        /// each is passed to MarkColumnModified under its own column name on every set.
        /// </summary>
        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid? _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid? BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        private System.Guid? _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }
    }
}
