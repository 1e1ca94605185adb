/*
 * Holds the database names for the QTel5000TimeOfDay table and hands them out as plain or
 * table-qualified strings. SchemaDef keeps the names as compile-time constants, and the DTO's
 * attributes read those constants, so a column rename made here reaches the mapping too.
 * SchemaName wraps each constant in an instance method that passes it through Qualify, so the
 * caller chooses between a bare column name and a Table.Column form.
 */
namespace Unique.DTO.Table.QTel5000TimeOfDay
{
    public class SchemaDef
    {
        /// <summary>
        /// Most column names use underscores and so differ from the property names; for example
        /// TimeofDayTableNumber is stored as Time_of_Day_Table_Number. Queries must use these
        /// constants, not the property names.
        /// </summary>
        public const string TableOrViewName = "QTel5000TimeOfDay";
        public const string FdGUID = "GUID";
        public const string FdQTel5000MainGUID = "QTel5000MainGUID";
        public const string FdTimeofDayTableNumber = "Time_of_Day_Table_Number";
        public const string FdEndOfTableFlag = "End_Of_Table_Flag";
        public const string FdRateStepDataForWeekdays = "Rate_Step_Data_For_Weekdays";
        public const string FdRateStepDataForSaturday = "Rate_Step_Data_For_Saturday";
        public const string FdRateStepDataForSunday = "Rate_Step_Data_For_Sunday";
        public const string FdRateStepDataForHolidays = "Rate_Step_Data_For_Holidays";
        public const string FdEffectiveDate = "Effective_Date";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Joins the table name and the field with a dot and nothing else, adding no quoting or
        /// brackets. For example, Qualify("Effective_Date", true) returns
        /// "QTel5000TimeOfDay.Effective_Date", and with false it returns "Effective_Date"
        /// unchanged.
        /// </summary>
        private static string Qualify(string fieldName, bool includeTableName)
        {
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// Every Fn method defaults to the bare name: FnGUID() gives "GUID" and FnGUID(true) gives
        /// "QTel5000TimeOfDay.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdGUID, includeTableName);
        }

        public string FnQTel5000MainGUID(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdQTel5000MainGUID, includeTableName);
        }

        public string FnTimeofDayTableNumber(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdTimeofDayTableNumber, includeTableName);
        }

        public string FnEndOfTableFlag(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdEndOfTableFlag, includeTableName);
        }

        public string FnRateStepDataForWeekdays(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdRateStepDataForWeekdays, includeTableName);
        }

        public string FnRateStepDataForSaturday(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdRateStepDataForSaturday, includeTableName);
        }

        public string FnRateStepDataForSunday(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdRateStepDataForSunday, includeTableName);
        }

        public string FnRateStepDataForHolidays(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdRateStepDataForHolidays, includeTableName);
        }

        public string FnEffectiveDate(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdEffectiveDate, includeTableName);
        }
    }
}
