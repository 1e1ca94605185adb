/*
 * Holds the column names of the PortalBalanceCombined view as compile-time string constants, so
 * queries can name columns without typing the raw strings. Each value is the database name with
 * underscores, while each constant's name drops them and adds an Fd prefix. Because these are
 * const, their values are copied into every assembly that reads them at build time, so renaming a
 * column here needs those callers rebuilt.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalBalanceCombined
{
   public partial class SchemaDef
   {
       /// <summary>
       /// The new modifier hides any inherited member of the same name; code reaching the name
       /// through a base type sees that member, not this string.
       /// </summary>
       public new const string TableOrViewName = "PortalBalanceCombined";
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
   }
}
