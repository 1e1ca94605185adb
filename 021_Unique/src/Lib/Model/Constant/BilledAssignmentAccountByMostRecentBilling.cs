/*
 * Names the BilledAssignmentAccountByMostRecentBilling table and its nine columns as string
 * constants, offered both as the ordered Fields array and as separate Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentAccountByMostRecentBilling
     {
         public const string TableName = "BilledAssignmentAccountByMostRecentBilling";
    
         /// <summary>
         /// These are exactly the nine columns of BilledAssignmentAccount in the same order, so a
         /// change to one list leaves the other unchanged.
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
