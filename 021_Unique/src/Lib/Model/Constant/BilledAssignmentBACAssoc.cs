/*
 * Names the BilledAssignmentBACAssoc table and its two columns, BilledAssignmentGUID and
 * BillingAccountGUID; it has no GUID column of its own.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentBACAssoc
     {
         public const string TableName = "BilledAssignmentBACAssoc";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "BillingAccountGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string BillingAccountGUID = "BillingAccountGUID";
 
         }
    }
}
