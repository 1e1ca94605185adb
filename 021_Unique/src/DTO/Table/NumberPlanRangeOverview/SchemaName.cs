/*
 * Returns the NumberPlanRangeOverview name and its seven column names, each either bare or, when
 * includeTableName is true, prefixed with "NumberPlanRangeOverview." written as a literal in the
 * method. No method holds state, and the strings must be kept matching the Column attributes on
 * DTOBasic by hand.
 */
namespace Unique.DTO.Table.NumberPlanRangeOverview
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "NumberPlanRangeOverview";
        }

        /// <summary>
        /// FnGUID() returns "GUID"; FnGUID(true) returns "NumberPlanRangeOverview.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var fieldName = "GUID";
            if (includeTableName)
            {
                fieldName = "NumberPlanRangeOverview." + fieldName;
            }
            return fieldName;
        }
        public string FnNumberPlanGUID(bool includeTableName = false)
        {
            var fieldName = "NumberPlanGUID";
            if (includeTableName)
            {
                fieldName = "NumberPlanRangeOverview." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// The method name drops the underscore: the column is "Start_Number", qualified
        /// "NumberPlanRangeOverview.Start_Number".
        /// </summary>
        public string FnStartNumber(bool includeTableName = false)
        {
            var fieldName = "Start_Number";
            if (includeTableName)
            {
                fieldName = "NumberPlanRangeOverview." + fieldName;
            }
            return fieldName;
        }
        public string FnEndNumber(bool includeTableName = false)
        {
            var fieldName = "End_Number";
            if (includeTableName)
            {
                fieldName = "NumberPlanRangeOverview." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Number_Type maps to a non-nullable byte on this DTO.
        /// </summary>
        public string FnNumberType(bool includeTableName = false)
        {
            var fieldName = "Number_Type";
            if (includeTableName)
            {
                fieldName = "NumberPlanRangeOverview." + fieldName;
            }
            return fieldName;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {
            var fieldName = "SwitchGUID";
            if (includeTableName)
            {
                fieldName = "NumberPlanRangeOverview." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns "Switch_Name", the text column beside SwitchGUID on DTOBasic; qualified it
        /// becomes "NumberPlanRangeOverview.Switch_Name".
        /// </summary>
        public string FnSwitchName(bool includeTableName = false)
        {
            var fieldName = "Switch_Name";
            if (includeTableName)
            {
                fieldName = "NumberPlanRangeOverview." + fieldName;
            }
            return fieldName;
        }
    }
}
