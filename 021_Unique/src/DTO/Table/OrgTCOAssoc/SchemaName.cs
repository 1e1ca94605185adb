/*
 * Returns OrgTCOAssoc's table name and its three column names, each qualified as "OrgTCOAssoc."
 * plus the name only when includeTableName is true. The literals repeat SchemaDef, so keep both in
 * step.
 */
using System;
using System.ComponentModel.DataAnnotations;


namespace Unique.DTO.Table.OrgTCOAssoc
{
    //reference to the table name and field DB name with the table prepend.
    public class SchemaName
    {
        /// <summary>
        /// This returns the same text as the SchemaDef constant, but as an instance method.
        /// </summary>
        public String TableOrViewName()
        { return "OrgTCOAssoc"; }
        /// <summary>
        /// FnGUID(true) returns "OrgTCOAssoc.GUID", and the default returns "GUID".
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            string fieldNameResult = "GUID";

            if (includeTableName)
            {
                fieldNameResult = "OrgTCOAssoc" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        public String FnOrgGUID(Boolean includeTableName = false)
        {
            string fieldNameResult = "OrgGUID";

            if (includeTableName)
            {
                fieldNameResult = "OrgTCOAssoc" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        public String FnTCOGUID(Boolean includeTableName = false)
        {
            string fieldNameResult = "TCOGUID";

            if (includeTableName)
            {
                fieldNameResult = "OrgTCOAssoc" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }

    }
}
