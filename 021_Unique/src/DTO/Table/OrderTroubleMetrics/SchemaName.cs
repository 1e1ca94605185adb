/*
 * Gives the OrderTroubleMetrics table name and each column name as strings, and is the SchemaName
 * type argument that Query.GetHelper passes to InstanceTableQuery. Each Fn method starts from the
 * bare column name and prefixes "OrderTroubleMetrics." only when includeTableName is true. The
 * literals duplicate SchemaDef rather than reading it, so a renamed column must change in both
 * places.
 */
using System;
using System.ComponentModel.DataAnnotations;


namespace Unique.DTO.Table.OrderTroubleMetrics
{
    //reference to the table name and field DB name with the table prepend.
    public class SchemaName
    {
        /// <summary>
        /// TableOrViewName is an instance method here, unlike the SchemaDef constant of the same
        /// name.
        /// </summary>
        public String TableOrViewName()
        { return "OrderTroubleMetrics"; }
        /// <summary>
        /// FnGUID() returns "GUID" and FnGUID(true) returns "OrderTroubleMetrics.GUID". No quoting
        /// or escaping is applied to either.
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            string fieldNameResult = "GUID";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleMetrics" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        public String FnOrderTroubleGUID(Boolean includeTableName = false)
        {
            string fieldNameResult = "OrderTroubleGUID";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleMetrics" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        public String FnType(Boolean includeTableName = false)
        {
            string fieldNameResult = "Type";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleMetrics" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        /// <summary>
        /// Days, Hours and Minutes are separate columns, so a qualified query that needs a whole
        /// duration must name all three.
        /// </summary>
        public String FnDays(Boolean includeTableName = false)
        {
            string fieldNameResult = "Days";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleMetrics" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        public String FnHours(Boolean includeTableName = false)
        {
            string fieldNameResult = "Hours";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleMetrics" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        public String FnMinutes(Boolean includeTableName = false)
        {
            string fieldNameResult = "Minutes";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleMetrics" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        public String FnUserGUID(Boolean includeTableName = false)
        {
            string fieldNameResult = "UserGUID";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleMetrics" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }

    }
}
