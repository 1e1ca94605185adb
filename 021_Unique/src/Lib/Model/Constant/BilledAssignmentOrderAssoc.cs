/*
 * Provides the BilledAssignmentOrderAssoc table name and its two column names,
 * BilledAssignmentGUID and WorkOrderGUID, as string constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentOrderAssoc
     {
         public const string TableName = "BilledAssignmentOrderAssoc";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "WorkOrderGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string WorkOrderGUID = "WorkOrderGUID";
 
         }
    }
}
