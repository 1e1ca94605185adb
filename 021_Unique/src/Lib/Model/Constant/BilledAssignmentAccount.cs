/*
 * Holds string constants for a nine-column table: its name, the ordered Fields array and one Field
 * constant per column.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentAccount
     {
         /// <summary>
         /// The table name is plural, "BilledAssignmentAccounts", while the class name is singular,
         /// so the two cannot be swapped.
         /// </summary>
         public const string TableName = "BilledAssignmentAccounts";
    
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
