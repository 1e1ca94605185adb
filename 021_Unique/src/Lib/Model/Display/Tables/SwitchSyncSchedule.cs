/*
 * Holds one SwitchSyncSchedule row describing when a sync for a switch recurs: a start date and
 * time, an optional next run, interval and count bytes, seven weekday flags, and four month
 * fields. The class has no logic beyond storage. Each setter keeps the value and calls
 * MarkColumnModified with its column name, and the constructor assigns a new GUID key. This class
 * does not decide which fields apply to a given RecurrenceInterval, so callers must keep the
 * combinations consistent.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncSchedule")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncSchedule : CairsDBRecord<SwitchSyncSchedule>
    {
        /// <summary>
        /// A GUID assigned later, such as one loaded from the table, replaces this one through the
        /// same setter.
        /// </summary>
        public SwitchSyncSchedule()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// SwitchType and SyncType are raw byte codes with no enum or range check, so any value
        /// from 0 to 255 is accepted.
        /// </summary>
        private byte _SwitchType;
        [Column("SwitchType")]
        public byte SwitchType
        {
            get { return _SwitchType; }
            set { _SwitchType = value; MarkColumnModified("SwitchType"); }
        }

        private byte _SyncType;
        [Column("SyncType")]
        public byte SyncType
        {
            get { return _SyncType; }
            set { _SyncType = value; MarkColumnModified("SyncType"); }
        }

        private System.DateTime _StartDateTime;
        [Column("StartDateTime")]
        public System.DateTime StartDateTime
        {
            get { return _StartDateTime; }
            set { _StartDateTime = value; MarkColumnModified("StartDateTime"); }
        }

        /// <summary>
        /// This is nullable, so a schedule without a next run can be stored as NULL, while the
        /// non-nullable StartDateTime always holds some value.
        /// </summary>
        private System.DateTime? _NextDateTime;
        [Column("NextDateTime")]
        public System.DateTime? NextDateTime
        {
            get { return _NextDateTime; }
            set { _NextDateTime = value; MarkColumnModified("NextDateTime"); }
        }

        /// <summary>
        /// All interval and count columns are bytes, so each caps at 255. Assigning an int needs an
        /// explicit cast, and an unchecked cast of 300 wraps to 44.
        /// </summary>
        private byte _RecurrenceInterval;
        [Column("RecurrenceInterval")]
        public byte RecurrenceInterval
        {
            get { return _RecurrenceInterval; }
            set { _RecurrenceInterval = value; MarkColumnModified("RecurrenceInterval"); }
        }

        private byte _DailyInterval;
        [Column("DailyInterval")]
        public byte DailyInterval
        {
            get { return _DailyInterval; }
            set { _DailyInterval = value; MarkColumnModified("DailyInterval"); }
        }

        private byte _DailyWeeklyMonthlyCount;
        [Column("DailyWeeklyMonthlyCount")]
        public byte DailyWeeklyMonthlyCount
        {
            get { return _DailyWeeklyMonthlyCount; }
            set { _DailyWeeklyMonthlyCount = value; MarkColumnModified("DailyWeeklyMonthlyCount"); }
        }

        /// <summary>
        /// The seven day flags are independent: any number of them can be true, including none.
        /// Setting two of them, say Monday and Friday, marks two separate columns as modified.
        /// </summary>
        private bool _Sunday;
        [Column("Sunday")]
        public bool Sunday
        {
            get { return _Sunday; }
            set { _Sunday = value; MarkColumnModified("Sunday"); }
        }

        private bool _Monday;
        [Column("Monday")]
        public bool Monday
        {
            get { return _Monday; }
            set { _Monday = value; MarkColumnModified("Monday"); }
        }

        private bool _Tuesday;
        [Column("Tuesday")]
        public bool Tuesday
        {
            get { return _Tuesday; }
            set { _Tuesday = value; MarkColumnModified("Tuesday"); }
        }

        private bool _Wednesday;
        [Column("Wednesday")]
        public bool Wednesday
        {
            get { return _Wednesday; }
            set { _Wednesday = value; MarkColumnModified("Wednesday"); }
        }

        private bool _Thursday;
        [Column("Thursday")]
        public bool Thursday
        {
            get { return _Thursday; }
            set { _Thursday = value; MarkColumnModified("Thursday"); }
        }

        private bool _Friday;
        [Column("Friday")]
        public bool Friday
        {
            get { return _Friday; }
            set { _Friday = value; MarkColumnModified("Friday"); }
        }

        private bool _Saturday;
        [Column("Saturday")]
        public bool Saturday
        {
            get { return _Saturday; }
            set { _Saturday = value; MarkColumnModified("Saturday"); }
        }

        private byte _MonthInterval;
        [Column("MonthInterval")]
        public byte MonthInterval
        {
            get { return _MonthInterval; }
            set { _MonthInterval = value; MarkColumnModified("MonthInterval"); }
        }

        /// <summary>
        /// MonthDayNumber is a non-nullable byte, so a pattern that does not use it still stores a
        /// number rather than NULL; compare Scheduled_Day_of_Month in SwitchSyncScheduleDetail,
        /// which is nullable.
        /// </summary>
        private byte _MonthDayNumber;
        [Column("MonthDayNumber")]
        public byte MonthDayNumber
        {
            get { return _MonthDayNumber; }
            set { _MonthDayNumber = value; MarkColumnModified("MonthDayNumber"); }
        }

        private byte _MonthTheWeekOrder;
        [Column("MonthTheWeekOrder")]
        public byte MonthTheWeekOrder
        {
            get { return _MonthTheWeekOrder; }
            set { _MonthTheWeekOrder = value; MarkColumnModified("MonthTheWeekOrder"); }
        }

        private byte _MonthTheWeekDayType;
        [Column("MonthTheWeekDayType")]
        public byte MonthTheWeekDayType
        {
            get { return _MonthTheWeekDayType; }
            set { _MonthTheWeekDayType = value; MarkColumnModified("MonthTheWeekDayType"); }
        }
    }
}
