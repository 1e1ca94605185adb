namespace Unique.DTO.Table.SwitchSyncSchedule
{
    /// <summary>
    /// Table and field name constants for the SQL table SwitchSyncSchedule.
    /// This file is generated and should not be edited.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Const values are compiled into callers, so renaming a column requires rebuilding every
        /// assembly that references it. Each value must stay equal to the Column attribute on the
        /// matching DTOBasic property. The code lists in the summaries, such as SyncType 0 to 6 and
        /// SwitchType 0 or 1, are not enforced here, and the columns accept any byte from 0 to 255.
        /// NextDateTime is the only nullable column in this table.
        /// </summary>
        public const string TableOrViewName = "SwitchSyncSchedule";

        ///<summary>
        /// GUID, PK (PrimaryKey), Not Null
        ///</summary>
        public const string FdGUID = "GUID";

        ///<summary>
        /// SwitchGUID, Not Null
        ///</summary>
        public const string FdSwitchGUID = "SwitchGUID";

        ///<summary>
        /// The type of the switch.
        /// 0 = main switch
        /// 1 = child switch
        /// SwitchType, Not Null
        ///</summary>
        public const string FdSwitchType = "SwitchType";

        ///<summary>
        /// The type of the switch synchronization.
        /// 0 = Minutely
        /// 1 = Hourly
        /// 2 = Daily
        /// 3 = Weekly
        /// 4 = Monthly
        /// 5 = Yearly
        /// 6 = None
        /// SyncType, Not Null
        ///</summary>
        public const string FdSyncType = "SyncType";

        ///<summary>
        /// The sync start date time.
        /// StartDateTime, Not Null
        ///</summary>
        public const string FdStartDateTime = "StartDateTime";

        ///<summary>
        /// The sync next date time.
        /// NextDateTime, Null
        ///</summary>
        public const string FdNextDateTime = "NextDateTime";

        ///<summary>
        /// Current recurrence interval of whatever sync type option this relates to.
        /// RecurrenceInterval, Not Null
        ///</summary>
        public const string FdRecurrenceInterval = "RecurrenceInterval";

        ///<summary>
        /// The daily interval type.
        /// 0 = Every X Days
        /// 1 = Every Weekday
        /// DailyInterval, Not Null
        ///</summary>
        public const string FdDailyInterval = "DailyInterval";

        ///<summary>
        /// The daily weekly monthly count option type.
        /// 0 = Every X Time(s)
        /// 1 = Specific Count
        /// DailyWeeklyMonthlyCount, Not Null
        ///</summary>
        public const string FdDailyWeeklyMonthlyCount = "DailyWeeklyMonthlyCount";

        ///<summary>
        /// Sunday setting
        /// Sunday, Not Null
        ///</summary>
        public const string FdSunday = "Sunday";

        ///<summary>
        /// Monday setting
        /// Monday, Not Null
        ///</summary>
        public const string FdMonday = "Monday";

        ///<summary>
        /// Tuesday setting
        /// Tuesday, Not Null
        ///</summary>
        public const string FdTuesday = "Tuesday";

        ///<summary>
        /// Wednesday setting
        /// Wednesday, Not Null
        ///</summary>
        public const string FdWednesday = "Wednesday";

        ///<summary>
        /// Thursday setting
        /// Thursday, Not Null
        ///</summary>
        public const string FdThursday = "Thursday";

        ///<summary>
        /// Fridays setting
        /// Friday, Not Null
        ///</summary>
        public const string FdFriday = "Friday";

        ///<summary>
        /// Saturday setting
        /// Saturday, Not Null
        ///</summary>
        public const string FdSaturday = "Saturday";

        ///<summary>
        /// Interval * for month option
        /// MonthInterval, Not Null
        ///</summary>
        public const string FdMonthInterval = "MonthInterval";

        ///<summary>
        /// The number of the day in the month to execute.
        /// MonthDayNumber, Not Null
        ///</summary>
        public const string FdMonthDayNumber = "MonthDayNumber";

        ///<summary>
        /// The order of the week to execute.
        /// MonthTheWeekOrder, Not Null
        ///</summary>
        public const string FdMonthTheWeekOrder = "MonthTheWeekOrder";

        ///<summary>
        /// The day of the week to execute.
        /// MonthTheWeekDayType, Not Null
        ///</summary>
        public const string FdMonthTheWeekDayType = "MonthTheWeekDayType";

    }
}
