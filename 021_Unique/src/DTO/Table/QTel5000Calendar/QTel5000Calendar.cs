/*
 * Maps QTel5000Calendar rows, each holding a GUID key, a QTel5000MainGUID, Year and Month strings,
 * a Calendar_Data_for_Month string, an End_Of_Table_Flag string and an Effective_Date. SchemaDef
 * and SchemaName give the seven column names, and DTOBasic holds a row. Compare.IsMatch compares
 * all seven columns, and Query.GetHelper returns an InstanceTableQuery for DTOBasic and
 * SchemaName. Year, Month and the flag are stored as text, so this code enforces no numeric range
 * or format on them.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.QTel5000Calendar
{
    #region Schema Defination
    public class SchemaDef
    {
        public const string TableOrViewName = "QTel5000Calendar";
        public const string FdGUID = "GUID";
        public const string FdQTel5000MainGUID = "QTel5000MainGUID";
        public const string FdYear = "Year";
        public const string FdEndOfTableFlag = "End_Of_Table_Flag";
        public const string FdMonth = "Month";
        public const string FdCalendarDataforMonth = "Calendar_Data_for_Month";
        public const string FdEffectiveDate = "Effective_Date";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "QTel5000Calendar";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string field = "GUID";
            if (includeTableName)
            {
                field = "QTel5000Calendar." + field;
            }
            return field;
        }

        public string FnQTel5000MainGUID(bool includeTableName = false)
        {
            string field = "QTel5000MainGUID";
            if (includeTableName)
            {
                field = "QTel5000Calendar." + field;
            }
            return field;
        }

        /// <summary>
        /// Returns "Year" or "QTel5000Calendar.Year" as a plain string. No quoting or bracketing is
        /// added, so the name goes into SQL text exactly as written.
        /// </summary>
        public string FnYear(bool includeTableName = false)
        {
            string field = "Year";
            if (includeTableName)
            {
                field = "QTel5000Calendar." + field;
            }
            return field;
        }

        public string FnEndOfTableFlag(bool includeTableName = false)
        {
            string field = "End_Of_Table_Flag";
            if (includeTableName)
            {
                field = "QTel5000Calendar." + field;
            }
            return field;
        }

        public string FnMonth(bool includeTableName = false)
        {
            string field = "Month";
            if (includeTableName)
            {
                field = "QTel5000Calendar." + field;
            }
            return field;
        }

        public string FnCalendarDataforMonth(bool includeTableName = false)
        {
            string field = "Calendar_Data_for_Month";
            if (includeTableName)
            {
                field = "QTel5000Calendar." + field;
            }
            return field;
        }

        public string FnEffectiveDate(bool includeTableName = false)
        {
            string field = "Effective_Date";
            if (includeTableName)
            {
                field = "QTel5000Calendar." + field;
            }
            return field;
        }
    }
    #endregion

    #region DTO Definition
    [Serializable]
    [TableOrView("QTel5000Calendar")]
    [TableName("QTel5000Calendar")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("QTel5000MainGUID")]
        [Unique.Lib.NPoco.Column("QTel5000MainGUID")]
        public Guid QTel5000MainGUID { get; set; }

        /// <summary>
        /// Stored as a string, like Month and the flag; nothing here checks its length or its
        /// digits.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Year")]
        [Unique.Lib.NPoco.Column("Year")]
        public string Year { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("End_Of_Table_Flag")]
        [Unique.Lib.NPoco.Column("End_Of_Table_Flag")]
        public string EndOfTableFlag { get; set; }

        /// <summary>
        /// Stored as text, not as a number: Month "1" and "01" are different values to IsMatch, and
        /// text ordering puts "10" before "9".
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Month")]
        [Unique.Lib.NPoco.Column("Month")]
        public string Month { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Calendar_Data_for_Month")]
        [Unique.Lib.NPoco.Column("Calendar_Data_for_Month")]
        public string CalendarDataforMonth { get; set; }

        /// <summary>
        /// This is a non-nullable DateTime, so a newly constructed DTOBasic holds DateTime.MinValue
        /// here until it is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Effective_Date")]
        [Unique.Lib.NPoco.Column("Effective_Date")]
        public DateTime EffectiveDate { get; set; }

        /// <summary>
        /// This is a shallow copy. The four strings are shared but immutable, and the Guids and the
        /// DateTime are values, so later assignments to the copy do not affect the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        /// <summary>
        /// DateTime != compares Ticks only and ignores Kind, so a Utc value and a Local value with
        /// the same Ticks count as a match. The strings compare ordinally and case-sensitively, two
        /// nulls are equal, and a null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            else if (first.QTel5000MainGUID != second.QTel5000MainGUID) return false;
            else if (first.Year != second.Year) return false;
            else if (first.EndOfTableFlag != second.EndOfTableFlag) return false;
            else if (first.Month != second.Month) return false;
            else if (first.CalendarDataforMonth != second.CalendarDataforMonth) return false;
            else if (first.EffectiveDate != second.EffectiveDate) return false;
            else return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion
}
