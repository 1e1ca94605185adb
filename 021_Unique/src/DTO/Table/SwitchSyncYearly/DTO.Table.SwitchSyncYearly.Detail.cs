/*
 * Holds the SwitchSyncYearly table name and column names as constants, and hands them back through
 * instance methods for building queries. SchemaDef keeps the raw strings. Each Fn method of
 * SchemaName reads its matching SchemaDef constant and, when asked, puts the table name and a dot
 * in front of it. SchemaName has no fields, so one instance can be shared and its methods called
 * in any order.
 */
using System.Data.Common;

using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SwitchSyncYearly
{
    public class SchemaDef
    {
        /// <summary>
        /// SchemaName.TableOrViewName() returns this same text as a literal, so the two must be
        /// changed together. Otherwise qualified names would point at a different table than this
        /// constant.
        /// </summary>
        public const string TableOrViewName = "SwitchSyncYearly";
        public const string FdGUID = "GUID";
        public const string FdRequestMainGUID = "RequestMainGUID";
        /// <summary>
        /// These strings are the exact database spellings, and SchemaName uses them without quoting
        /// or escaping, so renaming one here changes every name built from it.
        /// </summary>
        public const string FdYearOption = "YearOption";
        public const string FdMonthOfEveryOption = "MonthOfEveryOption";
        public const string FdDayOfTheMonth = "DayOfTheMonth";
        public const string FdNth = "Nth";
        public const string FdDayOfTheWeek = "DayOfTheWeek";
        public const string FdMonthOfNthWeekDayOption = "MonthOfNthWeekDayOption";
    } // class

    /// <summary>
    /// None of its methods are static, so a caller needs an instance. Each result depends only on
    /// the includeTableName flag.
    /// </summary>
    public class SchemaName
    {

        /// <summary>
        /// SwitchSyncYearly
        /// </summary>
        public string TableOrViewName() { return "SwitchSyncYearly"; }
        /// <summary>
        /// GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SwitchSyncYearly.SchemaDef.FdGUID;
            if (includeTableName)
            {
                // With the flag set, FnGUID(true) gives "SwitchSyncYearly.GUID"; the default false
                // gives just "GUID".
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// RequestMainGUID
        /// </summary>
        public string FnRequestMainGUID(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SwitchSyncYearly.SchemaDef.FdRequestMainGUID;
            // Same pattern as FnGUID: only the constant and the flag are read, so the same flag
            // always gives the same string.
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// YearOption
        /// </summary>
        public string FnYearOption(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SwitchSyncYearly.SchemaDef.FdYearOption;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// MonthOfEveryOption
        /// </summary>
        public string FnMonthOfEveryOption(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SwitchSyncYearly.SchemaDef.FdMonthOfEveryOption;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// DayOfTheMonth
        /// </summary>
        public string FnDayOfTheMonth(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SwitchSyncYearly.SchemaDef.FdDayOfTheMonth;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// Nth
        /// </summary>
        public string FnNth(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SwitchSyncYearly.SchemaDef.FdNth;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// DayOfTheWeek
        /// </summary>
        public string FnDayOfTheWeek(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SwitchSyncYearly.SchemaDef.FdDayOfTheWeek;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// MonthOfNthWeekDayOption
        /// </summary>
        public string FnMonthOfNthWeekDayOption(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SwitchSyncYearly.SchemaDef.FdMonthOfNthWeekDayOption;
            // FnMonthOfNthWeekDayOption(true) gives "SwitchSyncYearly.MonthOfNthWeekDayOption",
            // with no brackets or quotes added around either part.
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
    } // class
} // namespace
