/*
 * Returns the BillingRollbackRequest table name and its column names as strings, with the option
 * of a form qualified by the table name. The class keeps no state. Each method begins from the
 * bare column name and adds the "BillingRollbackRequest." prefix only when includeTableName is
 * true.
 */
namespace Unique.DTO.Table.BillingRollbackRequest
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "BillingRollbackRequest";
        }

        /// <summary>
        /// FnGUID() returns "GUID", and FnGUID(true) returns "BillingRollbackRequest.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
          string fieldName = "GUID";
          if (includeTableName)
          {
            fieldName = "BillingRollbackRequest." + fieldName;
          }
          return fieldName;
        }

        public string FnStartDate(bool includeTableName = false)
        {
          string fieldName = "Start_Date";
          if (includeTableName)
          {
            fieldName = "BillingRollbackRequest." + fieldName;
          }
          return fieldName;
        }

        public string FnEndDate(bool includeTableName = false)
        {
          string fieldName = "End_Date";
          if (includeTableName)
          {
            fieldName = "BillingRollbackRequest." + fieldName;
          }
          return fieldName;
        }

        public string FnAccountType(bool includeTableName = false)
        {
          string fieldName = "Account_Type";
          if (includeTableName)
          {
            fieldName = "BillingRollbackRequest." + fieldName;
          }
          return fieldName;
        }

        public string FnStatus(bool includeTableName = false)
        {
          string fieldName = "Status";
          if (includeTableName)
          {
            fieldName = "BillingRollbackRequest." + fieldName;
          }
          return fieldName;
        }

        public string FnErrorMessage(bool includeTableName = false)
        {
          string fieldName = "Error_Message";
          if (includeTableName)
          {
            fieldName = "BillingRollbackRequest." + fieldName;
          }
          return fieldName;
        }

        /// <summary>
        /// FnRollbackDate(true) returns "BillingRollbackRequest.Rollback_Date". The prefix is
        /// hard-coded here as well, not read from TableOrViewName.
        /// </summary>
        public string FnRollbackDate(bool includeTableName = false)
        {
          string fieldName = "Rollback_Date";
          if (includeTableName)
          {
            fieldName = "BillingRollbackRequest." + fieldName;
          }
          return fieldName;
        }
    }
}
