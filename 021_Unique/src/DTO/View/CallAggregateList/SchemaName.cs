/*
 * Returns CallAggregateList column names, each optionally qualified with the view name and a dot.
 * For example, FnTotalCost(true) yields "CallAggregateList.Total_Cost" and FnTotalCost() yields
 * "Total_Cost".
 */
using System;
using System.Data.SqlTypes;


namespace Unique.DTO.View.CallAggregateList
{
    public class SchemaName
    {
        /// <summary>
        /// This literal duplicates SchemaDef.TableOrViewName, so both must change together.
        /// </summary>
        public String TableOrViewName()
        {
            return "CallAggregateList";
        }

        public String FnCallType(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdCallType;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnTotalCalls(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdTotalCalls;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnTotalCost(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdTotalCost;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        /// <summary>
        /// Total_Duration, like the others, is passed through exactly as SchemaDef spells it, with
        /// no quoting.
        /// </summary>
        public String FnTotalDuration(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdTotalDuration;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }
    }
}
