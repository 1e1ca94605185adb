/*
 * Returns the OrderTroubleWorkCenterAssoc table name and each column name as strings, and serves
 * as the SchemaName type argument for Query.GetHelper's InstanceTableQuery. Every Fn method
 * returns the bare column name and prefixes "OrderTroubleWorkCenterAssoc." only when
 * includeTableName is true. The literals repeat SchemaDef's values instead of referencing them, so
 * a renamed column has to change in both classes.
 */
using System;
using System.ComponentModel.DataAnnotations;


namespace Unique.DTO.Table.OrderTroubleWorkCenterAssoc
{
    //reference to the table name and field DB name with the table prepend.
    public class SchemaName
    {
        public String TableOrViewName()
        { return "OrderTroubleWorkCenterAssoc"; }
        /// <summary>
        /// FnGUID() gives "GUID" and FnGUID(true) gives "OrderTroubleWorkCenterAssoc.GUID". Nothing
        /// is quoted.
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            string fieldNameResult = "GUID";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleWorkCenterAssoc" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        /// <summary>
        /// OrderGUID and WorkFlowWorkCenterAssocGUID, which follows, are the two key columns of
        /// this table.
        /// </summary>
        public String FnOrderGUID(Boolean includeTableName = false)
        {
            string fieldNameResult = "OrderGUID";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleWorkCenterAssoc" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        public String FnWorkFlowWorkCenterAssocGUID(Boolean includeTableName = false)
        {
            string fieldNameResult = "WorkFlowWorkCenterAssocGUID";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleWorkCenterAssoc" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        public String FnCurrentStatus(Boolean includeTableName = false)
        {
            string fieldNameResult = "CurrentStatus";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleWorkCenterAssoc" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        public String FnAssignedUserGUID(Boolean includeTableName = false)
        {
            string fieldNameResult = "AssignedUserGUID";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleWorkCenterAssoc" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        public String FnIncludeInWorkFlow(Boolean includeTableName = false)
        {
            string fieldNameResult = "IncludeInWorkFlow";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleWorkCenterAssoc" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }

    }
}
