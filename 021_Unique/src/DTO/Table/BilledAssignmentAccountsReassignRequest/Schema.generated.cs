/*
 * Holds the table name and the column-name strings of BilledAssignmentAccountsReassignRequest as
 * constants, so queries can name a column without repeating a literal.
 */
using Unique.Lib.NPoco;
namespace Unique.DTO.Table.BilledAssignmentAccountsReassignRequest {
    public class SchemaDef {
        /// <summary>
        /// These are const, so each value is compiled into every assembly that uses it, and a
        /// changed value reaches a caller only once that caller is rebuilt.
        /// </summary>
        public const string TableOrViewName = "BilledAssignmentAccountsReassignRequest";
        public const string FdGUID = "GUID";
        public const string FdReassignParameters = "Reassign_Parameters";
        /// <summary>
        /// Constant names drop the underscores the column names keep: FdDatetime holds "Date_time".
        /// </summary>
        public const string FdDatetime = "Date_time";
        public const string FdNewChargeType = "NewChargeType";
        public const string FdNewSiteGUID = "NewSiteGUID";
        public const string FdNewSubscriberGUID = "NewSubscriberGUID";
        public const string FdNewOrganizationGUID = "NewOrganizationGUID";
        public const string FdNewBillingAccountGUID = "NewBillingAccountGUID";
        public const string FdNewBillingStartDate = "New_Billing_Start_Date";
        public const string FdNewBillingEndDate = "New_Billing_End_Date";
        public const string FdStatus = "Status";
        public const string FdRecordsProcessed = "Records_Processed";
        public const string FdRecordsSkipped = "Records_Skipped";
    }
}
