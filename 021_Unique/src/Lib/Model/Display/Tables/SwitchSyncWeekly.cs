/*
 * Maps SwitchSyncWeekly rows: a week count and seven day-of-week flags tied to a RequestMainGUID.
 * Each setter stores the value and calls MarkColumnModified with its column name. The constructor
 * creates a GUID key because the database does not generate one.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncWeekly")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncWeekly : CairsDBRecord<SwitchSyncWeekly>
    {
        public SwitchSyncWeekly()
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
        /// This is only a GUID column; this class does not check that a matching row exists
        /// elsewhere.
        /// </summary>
        private System.Guid _RequestMainGUID;
        [Column("RequestMainGUID")]
        public System.Guid RequestMainGUID
        {
            get { return _RequestMainGUID; }
            set { _RequestMainGUID = value; MarkColumnModified("RequestMainGUID"); }
        }

        /// <summary>
        /// NumberOfWeeks is an int, unlike the byte interval fields in SwitchSyncSchedule, so
        /// values above 255 fit. No lower bound is enforced, so 0 or a negative count is accepted
        /// here.
        /// </summary>
        private int _NumberOfWeeks;
        [Column("NumberOfWeeks")]
        public int NumberOfWeeks
        {
            get { return _NumberOfWeeks; }
            set { _NumberOfWeeks = value; MarkColumnModified("NumberOfWeeks"); }
        }

        /// <summary>
        /// Each flag is a separate column, so setting Tuesday and Thursday to true marks exactly
        /// those two columns as modified; any mix is allowed, including all false.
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
    }
}
