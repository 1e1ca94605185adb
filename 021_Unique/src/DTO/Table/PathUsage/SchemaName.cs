/*
 * Returns PathUsage's table name and its two column names, each prefixed with "PathUsage." only
 * when includeTableName is true.
 */
using System;
using System.ComponentModel.DataAnnotations;


namespace Unique.DTO.Table.PathUsage
{
    //reference to the table name and field DB name with the table prepend.
    public class SchemaName
    {
        /// <summary>
        /// This returns the same text as the SchemaDef constant, but as an instance method.
        /// </summary>
        public String TableOrViewName()
        { return "PathUsage"; }
        public String FnGUID(Boolean includeTableName = false)
        {
            string fieldNameResult = "GUID";

            if (includeTableName)
            {
                fieldNameResult = "PathUsage" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        /// <summary>
        /// This returns the underscored column name "Path_Usage", or "PathUsage.Path_Usage" when
        /// includeTableName is true.
        /// </summary>
        public String FnPathUsage(Boolean includeTableName = false)
        {
            string fieldNameResult = "Path_Usage";

            if (includeTableName)
            {
                fieldNameResult = "PathUsage" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }

    }
}
