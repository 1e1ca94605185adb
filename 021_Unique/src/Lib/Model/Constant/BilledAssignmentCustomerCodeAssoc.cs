/*
 * Provides the BilledAssignmentCustomerCodeAssoc table name and its two column names,
 * BilledAssignmentGUID and CustomerCodeGUID, as string constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentCustomerCodeAssoc
     {
         public const string TableName = "BilledAssignmentCustomerCodeAssoc";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "CustomerCodeGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string CustomerCodeGUID = "CustomerCodeGUID";
 
         }
    }
}
