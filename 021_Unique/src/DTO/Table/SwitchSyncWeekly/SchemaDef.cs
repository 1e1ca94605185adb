namespace Unique.DTO.Table.SwitchSyncWeekly
{
    /// <summary>
    /// Table and field name constants for the SQL table SwitchSyncWeekly.
    /// This file is generated and should not be edited.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// These are const, so their values are compiled into every referencing assembly, and
        /// callers keep the old string until rebuilt. Each value equals the Column name on the
        /// matching DTOBasic property, and the two must change together.
        /// </summary>
        public const string TableOrViewName = "SwitchSyncWeekly";

        ///<summary>
        /// GUID, PK (PrimaryKey), Not Null
        ///</summary>
        public const string FdGUID = "GUID";

        ///<summary>
        /// Request main guid.
        /// RequestMainGUID, Not Null
        ///</summary>
        public const string FdRequestMainGUID = "RequestMainGUID";

        ///<summary>
        /// The number of weeks to preform the action (ie. every 2 weeks, every 3 weeks, etc)
        /// NumberOfWeeks, Not Null
        ///</summary>
        public const string FdNumberOfWeeks = "NumberOfWeeks";

        ///<summary>
        /// Selected day of week (Sun)
        /// Sunday, Not Null
        ///</summary>
        public const string FdSunday = "Sunday";

        ///<summary>
        /// Selected day of week (Mon)
        /// Monday, Not Null
        ///</summary>
        public const string FdMonday = "Monday";

        ///<summary>
        /// Selected day of week (Tue)
        /// Tuesday, Not Null
        ///</summary>
        public const string FdTuesday = "Tuesday";

        ///<summary>
        /// Selected day of week (Wed)
        /// Wednesday, Not Null
        ///</summary>
        public const string FdWednesday = "Wednesday";

        ///<summary>
        /// Selected day of week (Thu)
        /// Thursday, Not Null
        ///</summary>
        public const string FdThursday = "Thursday";

        ///<summary>
        /// Selected day of week (Fri)
        /// Friday, Not Null
        ///</summary>
        public const string FdFriday = "Friday";

        ///<summary>
        /// Selected day of week (Sat)
        /// Saturday, Not Null
        ///</summary>
        public const string FdSaturday = "Saturday";

    }
}
