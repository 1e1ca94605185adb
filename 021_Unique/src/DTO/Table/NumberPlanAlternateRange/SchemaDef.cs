/*
 * Names the NumberPlanAlternateRange table and its columns. SchemaDef keeps them as constants, and
 * SchemaName returns each one through an instance method that can prefix the table name for
 * qualified references in query text. Several column names use underscores and differ from the
 * DTOBasic property names, so SQL must use these values, not property names.
 */
namespace Unique.DTO.Table.NumberPlanAlternateRange
{
    public class SchemaDef
    {
        #region definition
        /// <summary>
        /// Const values are compiled into callers, so changing one means rebuilding those callers
        /// too.
        /// </summary>
        public const string TableOrViewName = "NumberPlanAlternateRange";
        public const string FdGUID = "GUID";
        public const string FdNumberPlanGUID = "NumberPlanGUID";
        public const string FdAlternateNumberRangeName = "Alternate_Number_Range_Name";
        public const string FdAlternateNumberPrefix = "Alternate_Number_Prefix";
        public const string FdDirectoryNumberSuffixDigitCount = "Directory_Number_Suffix_Digit_Count";
        #endregion
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return (SchemaDef.TableOrViewName);
        }

        /// <summary>
        /// With includeTableName true the result is table-dot-column, e.g.
        /// "NumberPlanAlternateRange.GUID", with no brackets or quotes added; every other Fn method
        /// here follows the same pattern.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return (result);
        }

        public string FnNumberPlanGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdNumberPlanGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return (result);
        }

        public string FnAlternateNumberRangeName(bool includeTableName = false)
        {
            string result = SchemaDef.FdAlternateNumberRangeName;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return (result);
        }

        public string FnAlternateNumberPrefix(bool includeTableName = false)
        {
            string result = SchemaDef.FdAlternateNumberPrefix;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return (result);
        }

        public string FnDirectoryNumberSuffixDigitCount(bool includeTableName = false)
        {
            string result = SchemaDef.FdDirectoryNumberSuffixDigitCount;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return (result);
        }
    }
}
