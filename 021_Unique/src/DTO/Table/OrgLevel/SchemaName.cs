/*
 * Returns OrgLevel's table name and its three column names, each prefixed with "OrgLevel." only
 * when includeTableName is true. The literals mirror SchemaDef and must be renamed with it.
 */
using System;
using System.ComponentModel.DataAnnotations;


namespace Unique.DTO.Table.OrgLevel
{
    //reference to the table name and field DB name with the table prepend.
    public class SchemaName
    {
        /// <summary>
        /// TableOrViewName is an instance method, matching the SchemaName type argument that
        /// Query.GetHelper passes to InstanceTableQuery.
        /// </summary>
        public String TableOrViewName()
        { return "OrgLevel"; }
        public String FnGUID(Boolean includeTableName = false)
        {
            string fieldNameResult = "GUID";

            if (includeTableName)
            {
                fieldNameResult = "OrgLevel" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        public String FnLevelNumber(Boolean includeTableName = false)
        {
            string fieldNameResult = "LevelNumber";

            if (includeTableName)
            {
                fieldNameResult = "OrgLevel" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        /// <summary>
        /// FnLevelName() gives "LevelName" and FnLevelName(true) gives "OrgLevel.LevelName".
        /// </summary>
        public String FnLevelName(Boolean includeTableName = false)
        {
            string fieldNameResult = "LevelName";

            if (includeTableName)
            {
                fieldNameResult = "OrgLevel" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }

    }
}
