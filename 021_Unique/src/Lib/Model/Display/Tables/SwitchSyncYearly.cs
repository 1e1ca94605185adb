/*
 * Maps one row of the SwitchSyncYearly table to an object through NPoco attributes, and
 * ExplicitColumns means only the [Column] properties take part. Every setter stores its value and
 * then passes the column name to MarkColumnModified, so each assignment is recorded against that
 * column, including the one in the constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncYearly")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncYearly : CairsDBRecord<SwitchSyncYearly>
    {
        /// <summary>
        /// The key is not generated by the database (AutoIncrement = false), so each new instance
        /// gets a fresh GUID here, and assigning GUID later replaces it.
        /// </summary>
        public SwitchSyncYearly()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The string given to MarkColumnModified must stay identical to the Column name above,
            // and the same pairing holds for every property below.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _RequestMainGUID;
        [Column("RequestMainGUID")]
        public System.Guid RequestMainGUID
        {
            get { return _RequestMainGUID; }
            set { _RequestMainGUID = value; MarkColumnModified("RequestMainGUID"); }
        }

        private byte _YearOption;
        [Column("YearOption")]
        public byte YearOption
        {
            get { return _YearOption; }
            set { _YearOption = value; MarkColumnModified("YearOption"); }
        }

        /// <summary>
        /// This is a nullable byte, so it holds 0 to 255 or null, unlike the non-nullable
        /// YearOption, which always carries a value.
        /// </summary>
        private byte? _MonthOfEveryOption;
        [Column("MonthOfEveryOption")]
        public byte? MonthOfEveryOption
        {
            get { return _MonthOfEveryOption; }
            set { _MonthOfEveryOption = value; MarkColumnModified("MonthOfEveryOption"); }
        }

        private int? _DayOfTheMonth;
        [Column("DayOfTheMonth")]
        public int? DayOfTheMonth
        {
            get { return _DayOfTheMonth; }
            set { _DayOfTheMonth = value; MarkColumnModified("DayOfTheMonth"); }
        }

        private byte? _Nth;
        [Column("Nth")]
        public byte? Nth
        {
            get { return _Nth; }
            set { _Nth = value; MarkColumnModified("Nth"); }
        }

        private byte? _DayOfTheWeek;
        [Column("DayOfTheWeek")]
        public byte? DayOfTheWeek
        {
            get { return _DayOfTheWeek; }
            set { _DayOfTheWeek = value; MarkColumnModified("DayOfTheWeek"); }
        }

        private byte? _MonthOfNthWeekDayOption;
        [Column("MonthOfNthWeekDayOption")]
        public byte? MonthOfNthWeekDayOption
        {
            get { return _MonthOfNthWeekDayOption; }
            set { _MonthOfNthWeekDayOption = value; MarkColumnModified("MonthOfNthWeekDayOption"); }
        }
    }
}
