namespace Unique.DTO.Table.BilledAssignmentAccountChange
{
    /// <summary>
    /// Column names for BilledAssignmentAccountChange, the log of account management changes that
    /// billing and call updates review.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "BilledAssignmentAccountChange";

        public const string FdGUID = "GUID";
        public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
        public const string FdChangeDate = "ChangeDate";
        public const string FdBillingRunGUID = "BillingRunGUID";
        public const string FdFiscalYear = "FiscalYear";
        public const string FdLogActionType = "LogActionType";
        public const string FdChargeType = "ChargeType";
        public const string FdReviewStartDate = "ReviewStartDate";
        public const string FdReviewEndDate = "ReviewEndDate";
    }
}
