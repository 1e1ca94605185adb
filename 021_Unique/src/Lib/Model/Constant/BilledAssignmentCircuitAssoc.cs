/*
 * Holds the BilledAssignmentCircuitAssoc table name and its two column names, BilledAssignmentGUID
 * and CircuitGUID, as string constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentCircuitAssoc
     {
         public const string TableName = "BilledAssignmentCircuitAssoc";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "CircuitGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string CircuitGUID = "CircuitGUID";
 
         }
    }
}
