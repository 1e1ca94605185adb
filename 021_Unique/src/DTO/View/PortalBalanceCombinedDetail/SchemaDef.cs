/*
 * Holds the column names of the PortalBalanceCombinedDetail view as string constants, which
 * SchemaName in this namespace reads to build bare or view-qualified column names. Each value
 * matches the Column attributes of the matching DTOBasic property, so a name changed here must
 * also change there or queries and mapping stop agreeing. It repeats every PortalBalanceCombined
 * column and adds four account columns at the end.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalBalanceCombinedDetail
{
   public partial class SchemaDef
   {
       /// <summary>
       /// Every SchemaName method that qualifies a column uses this as its prefix, so changing it
       /// changes all qualified names at once; new hides any inherited member of this name.
       /// </summary>
       public new const string TableOrViewName = "PortalBalanceCombinedDetail";
       public const string FdGUID = "GUID";
       public const string FdBillingAccountGUID = "BillingAccountGUID";
       public const string FdBillFromDate = "Bill_From_Date";
       public const string FdBillToDate = "Bill_To_Date";
       public const string FdPayment = "Payment";
       public const string FdNonMissionFundedOneTimeCharge = "Non_Mission_Funded_OneTime_Charge";
       public const string FdNonMissionFundedRecurringCharge = "Non_Mission_Funded_Recurring_Charge";
       public const string FdNonMissionFundedCallCharge = "Non_Mission_Funded_Call_Charge";
       public const string FdAdjustmentCharge = "Adjustment_Charge";
       public const string FdBilledDate = "Billed_Date";
       public const string FdFiscalYear = "Fiscal_Year";
       public const string FdCompletionTime = "Completion_Time";
       public const string FdDueDate = "Due_Date";
       public const string FdDateMailed = "Date_Mailed";
       public const string FdDateEMailed = "Date_EMailed";
       public const string FdDateCopied = "Date_Copied";
       public const string FdLastDeliveryAttemptDate = "Last_Delivery_Attempt_Date";
       public const string FdBillingCyclePlanGUID = "BillingCyclePlanGUID";
       public const string FdPreviousBalance = "Previous_Balance";
       public const string FdMissionFundedOneTimeCharge = "Mission_Funded_OneTime_Charge";
       public const string FdMissionFundedRecurringCharge = "Mission_Funded_Recurring_Charge";
       public const string FdMissionFundedCallCharge = "Mission_Funded_Call_Charge";
       public const string FdTotalOneTimeCharge = "Total_OneTime_Charge";
       public const string FdTotalRecurringCharge = "Total_Recurring_Charge";
       public const string FdTotalCallCharge = "Total_Call_Charge";
       public const string FdStatementBalance = "Statement_Balance";
       /// <summary>
       /// These four columns back AccountNumber, AccountType, IsCertified and Site on DTOBasic and
       /// have no counterpart in the PortalBalanceCombined definition.
       /// </summary>
       public const string FdAccountNumber = "Account_Number";
       public const string FdAccountType = "Account_Type";
       public const string FdIsCertified = "Is_Certified";
       public const string FdSite = "Site";
   }
}
