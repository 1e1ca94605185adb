/*
 * Holds the table-or-view name and the database column names for NumberPlanRangeOverview as
 * compile-time constants, so mappings and queries can refer to columns without repeating string
 * literals.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.NumberPlanRangeOverview
{
    public class SchemaDef
    {
        public const string TableOrViewName = "NumberPlanRangeOverview";

        public const string FdGUID = "GUID";
        public const string FdNumberPlanGUID = "NumberPlanGUID";
        public const string FdStartNumber = "Start_Number";
        public const string FdEndNumber = "End_Number";
        public const string FdNumberType = "Number_Type";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSwitchName = "Switch_Name";
    }
}
