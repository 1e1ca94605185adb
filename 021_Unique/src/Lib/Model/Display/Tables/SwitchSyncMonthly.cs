/*
 * Maps rows of SwitchSyncMonthly, a set of month-based settings tied to one RequestMainGUID. Two
 * groups of nullable columns sit side by side: one built on a day of the month and one on an nth
 * weekday. MonthOption is the only non-nullable setting, and the class itself does not link any of
 * the others to it. GUID is the key and the database does not generate it, so the constructor
 * creates it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncMonthly")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncMonthly : CairsDBRecord<SwitchSyncMonthly>
    {
        /// <summary>
        /// Creates the key through the GUID setter, which also passes GUID to MarkColumnModified.
        /// </summary>
        public SwitchSyncMonthly()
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

        private System.Guid _RequestMainGUID;
        [Column("RequestMainGUID")]
        public System.Guid RequestMainGUID
        {
            get { return _RequestMainGUID; }
            set { _RequestMainGUID = value; MarkColumnModified("RequestMainGUID"); }
        }

        private byte _MonthOption;
        [Column("MonthOption")]
        public byte MonthOption
        {
            get { return _MonthOption; }
            set { _MonthOption = value; MarkColumnModified("MonthOption"); }
        }

        /// <summary>
        /// No range check is made here. DayOfTheMonth accepts any int, so 0 or 40 would be stored
        /// as given, and null leaves the column empty.
        /// </summary>
        private int? _DayOfTheMonth;
        [Column("DayOfTheMonth")]
        public int? DayOfTheMonth
        {
            get { return _DayOfTheMonth; }
            set { _DayOfTheMonth = value; MarkColumnModified("DayOfTheMonth"); }
        }

        private int? _EveryMonthsOnDayOfTheMonth;
        [Column("EveryMonthsOnDayOfTheMonth")]
        public int? EveryMonthsOnDayOfTheMonth
        {
            get { return _EveryMonthsOnDayOfTheMonth; }
            set { _EveryMonthsOnDayOfTheMonth = value; MarkColumnModified("EveryMonthsOnDayOfTheMonth"); }
        }

        /// <summary>
        /// NthWeekDay and DayOfTheWeek are bytes limited to 0 to 255, while the two repeat counts
        /// beside them are ints.
        /// </summary>
        private byte? _NthWeekDay;
        [Column("NthWeekDay")]
        public byte? NthWeekDay
        {
            get { return _NthWeekDay; }
            set { _NthWeekDay = value; MarkColumnModified("NthWeekDay"); }
        }

        private byte? _DayOfTheWeek;
        [Column("DayOfTheWeek")]
        public byte? DayOfTheWeek
        {
            get { return _DayOfTheWeek; }
            set { _DayOfTheWeek = value; MarkColumnModified("DayOfTheWeek"); }
        }

        private int? _EveryMonthsOnNthDayOfSomeMonth;
        [Column("EveryMonthsOnNthDayOfSomeMonth")]
        public int? EveryMonthsOnNthDayOfSomeMonth
        {
            get { return _EveryMonthsOnNthDayOfSomeMonth; }
            set { _EveryMonthsOnNthDayOfSomeMonth = value; MarkColumnModified("EveryMonthsOnNthDayOfSomeMonth"); }
        }
    }
}
