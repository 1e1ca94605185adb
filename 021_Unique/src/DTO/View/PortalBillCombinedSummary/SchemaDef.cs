/*
 * Holds the column names of the PortalBillCombinedSummary view as string constants, which
 * SchemaName in this namespace formats into bare or view-qualified names. The view has no GUID
 * column, and it pairs each funded group's OneTime, Recurring and Call charges with an overall
 * Charges column.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalBillCombinedSummary
{
   public partial class SchemaDef
   {
       /// <summary>
       /// Prefix for every qualified name SchemaName builds; new hides any inherited member of the
       /// same name.
       /// </summary>
       public new const string TableOrViewName = "PortalBillCombinedSummary";
       public const string FdBillFromDate = "Bill_From_Date";
       public const string FdBillToDate = "Bill_To_Date";
       /// <summary>
       /// Total_Bills_Sent and Total_Bills_Certified back nullable int counts on DTOBasic.
       /// </summary>
       public const string FdTotalBillsSent = "Total_Bills_Sent";
       public const string FdTotalBillsCertified = "Total_Bills_Certified";
       public const string FdAccountType = "Account_Type";
       public const string FdNonMissionFundedCharges = "Non_Mission_Funded_Charges";
       public const string FdNonMissionFundedOneTimeCharge = "Non_Mission_Funded_OneTime_Charge";
       public const string FdNonMissionFundedRecurringCharge = "Non_Mission_Funded_Recurring_Charge";
       public const string FdNonMissionFundedCallCharge = "Non_Mission_Funded_Call_Charge";
       public const string FdMissionFundedCharges = "Mission_Funded_Charges";
       public const string FdMissionFundedOneTimeCharge = "Mission_Funded_OneTime_Charge";
       public const string FdMissionFundedRecurringCharge = "Mission_Funded_Recurring_Charge";
       public const string FdMissionFundedCallCharge = "Mission_Funded_Call_Charge";
       public const string FdTotalPayment = "Total_Payment";
       public const string FdTotalAdjustmentCharge = "Total_Adjustment_Charge";
       public const string FdTotalCharges = "Total_Charges";
       public const string FdTotalOneTimeCharge = "Total_OneTime_Charge";
       public const string FdTotalRecurringCharge = "Total_Recurring_Charge";
       public const string FdTotalCallCharge = "Total_Call_Charge";
   }
}
