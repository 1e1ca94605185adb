/*
 * Supplies the BilledAssignmentGetAccountForCallSync table name and its nine column names as
 * string constants. Fields and Field carry them in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentGetAccountForCallSync
     {
         public const string TableName = "BilledAssignmentGetAccountForCallSync";
    
         /// <summary>
         /// The date columns here are Start_Billing_Date and End_Billing_Date, while
         /// BilledAssignmentAccount uses Billing_Start_Date and Billing_End_Date. The identifier
         /// column is called plain Number.
         /// </summary>
         public static readonly string[] Fields = new string[]{"GUID", "Number", "Start_Billing_Date", "End_Billing_Date", "BillingAccountGUID", "OrganizationGUID", "SiteGUID", "SubscriberGUID", "CustomerCodeGUID"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string Number = "Number";
             public const string Start_Billing_Date = "Start_Billing_Date";
             public const string End_Billing_Date = "End_Billing_Date";
             public const string BillingAccountGUID = "BillingAccountGUID";
             public const string OrganizationGUID = "OrganizationGUID";
             public const string SiteGUID = "SiteGUID";
             public const string SubscriberGUID = "SubscriberGUID";
             public const string CustomerCodeGUID = "CustomerCodeGUID";
 
         }
    }
}
