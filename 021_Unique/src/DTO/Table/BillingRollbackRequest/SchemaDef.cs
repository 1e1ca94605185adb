/*
 * Lists the BillingRollbackRequest table name and its seven column names as compile-time
 * constants.
 */
namespace Unique.DTO.Table.BillingRollbackRequest
{
    public class SchemaDef
    {
        public const string TableOrViewName = "BillingRollbackRequest";

        public const string FdGUID = "GUID";

        public const string FdStartDate = "Start_Date";

        public const string FdEndDate = "End_Date";

        public const string FdAccountType = "Account_Type";

        public const string FdStatus = "Status";

        public const string FdErrorMessage = "Error_Message";

        public const string FdRollbackDate = "Rollback_Date";
    }
}
