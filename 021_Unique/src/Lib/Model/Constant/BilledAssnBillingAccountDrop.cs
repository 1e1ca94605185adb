/*
 * Holds the BilledAssnBillingAccountDrop table name and its three column names, GUID,
 * Account_Number and BilledAssignmentGUID, as string constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssnBillingAccountDrop
     {
         public const string TableName = "BilledAssnBillingAccountDrop";
    
         public static readonly string[] Fields = new string[]{"GUID", "Account_Number", "BilledAssignmentGUID"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string Account_Number = "Account_Number";
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
 
         }
    }
}
