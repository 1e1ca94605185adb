/*
 * Provides the BilledAssignmentAccountsReassignRequest table name and its thirteen column names as
 * string constants. Fields lists them in order, and Field gives each one by name, with values
 * equal to the identifiers.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentAccountsReassignRequest
     {
         public const string TableName = "BilledAssignmentAccountsReassignRequest";
    
         /// <summary>
         /// Seven columns take a "New" prefix over BilledAssignmentAccount's names, keeping their
         /// underscore style (NewChargeType but New_Billing_Start_Date); there is no new
         /// BilledAssignmentGUID. Date_time keeps its lower-case t.
         /// </summary>
         public static readonly string[] Fields = new string[]{"GUID", "Reassign_Parameters", "Date_time", "NewChargeType", "NewSiteGUID", "NewSubscriberGUID", "NewOrganizationGUID", "NewBillingAccountGUID", "New_Billing_Start_Date", "New_Billing_End_Date", "Status", "Records_Processed", "Records_Skipped"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string Reassign_Parameters = "Reassign_Parameters";
             public const string Date_time = "Date_time";
             public const string NewChargeType = "NewChargeType";
             public const string NewSiteGUID = "NewSiteGUID";
             public const string NewSubscriberGUID = "NewSubscriberGUID";
             public const string NewOrganizationGUID = "NewOrganizationGUID";
             public const string NewBillingAccountGUID = "NewBillingAccountGUID";
             public const string New_Billing_Start_Date = "New_Billing_Start_Date";
             public const string New_Billing_End_Date = "New_Billing_End_Date";
             public const string Status = "Status";
             public const string Records_Processed = "Records_Processed";
             /// <summary>
             /// Records_Processed and Records_Skipped close the list after Status.
             /// </summary>
             public const string Records_Skipped = "Records_Skipped";
 
         }
    }
}
