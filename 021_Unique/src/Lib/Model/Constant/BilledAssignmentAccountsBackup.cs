/*
 * Keeps the BilledAssignmentAccountsBackup table name and its nine column names as string
 * constants, both as an ordered array and as named Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentAccountsBackup
     {
         public const string TableName = "BilledAssignmentAccountsBackup";
    
         /// <summary>
         /// This column list matches BilledAssignmentAccount name for name and position for
         /// position, while the table names differ.
         /// </summary>
         public static readonly string[] Fields = new string[]{"GUID", "BilledAssignmentGUID", "ChargeType", "SiteGUID", "SubscriberGUID", "OrganizationGUID", "BillingAccountGUID", "Billing_Start_Date", "Billing_End_Date"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string ChargeType = "ChargeType";
             public const string SiteGUID = "SiteGUID";
             public const string SubscriberGUID = "SubscriberGUID";
             public const string OrganizationGUID = "OrganizationGUID";
             public const string BillingAccountGUID = "BillingAccountGUID";
             public const string Billing_Start_Date = "Billing_Start_Date";
             public const string Billing_End_Date = "Billing_End_Date";
 
         }
    }
}
