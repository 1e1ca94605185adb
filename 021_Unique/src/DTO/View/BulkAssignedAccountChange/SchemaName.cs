/*
 * Returns the column names of the BulkAssignedAccountChange view as strings. Each Fn method starts
 * from the matching SchemaDef constant. When asked, it puts the view name from TableOrViewName and
 * a dot in front, which tells columns apart when several tables share a name. The methods keep no
 * state, so one instance can serve any number of calls.
 */
using System;
using System.Data.SqlTypes;


namespace Unique.DTO.View.BulkAssignedAccountChange
{
    public class SchemaName
    {
        /// <summary>
        /// Repeats the view name as a literal instead of reading SchemaDef.TableOrViewName, so the
        /// two must be edited together.
        /// </summary>
        public String TableOrViewName()
        {
            return "BulkAssignedAccountChange";
        }

        /// <summary>
        /// With the default false the bare name comes back, "GUID". FnGUID(true) gives
        /// "BulkAssignedAccountChange.GUID". No brackets or quotes are added.
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdGUID;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnBilledAssignmentGUID(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdBilledAssignmentGUID;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        /// <summary>
        /// The result keeps the column's underscores: FnItemNumberorName(true) returns
        /// "BulkAssignedAccountChange.Item_Number_or_Name".
        /// </summary>
        public String FnItemNumberorName(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdItemNumberorName;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnItemType(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdItemType;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnChargeType(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdChargeType;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnSiteGUID(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdSiteGUID;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnSubscriberGUID(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdSubscriberGUID;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnOrganizationGUID(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdOrganizationGUID;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnBillingAccountGUID(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdBillingAccountGUID;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        /// <summary>
        /// FnBillingStartDate() returns "Billing_Start_Date", the database column name, not the
        /// BillingStartDate property name.
        /// </summary>
        public String FnBillingStartDate(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdBillingStartDate;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnBillingEndDate(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdBillingEndDate;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        /// <summary>
        /// Every method in this class follows the same three steps. A new column needs a SchemaDef
        /// constant first, then a method of this shape.
        /// </summary>
        public String FnBillToDate(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdBillToDate;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }
    }
}
