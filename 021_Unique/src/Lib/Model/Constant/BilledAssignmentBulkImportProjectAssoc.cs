/*
 * Holds the BilledAssignmentBulkImportProjectAssoc table name and its two column names,
 * BilledAssignmentGUID and BulkImportProjectGUID, as string constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentBulkImportProjectAssoc
     {
         public const string TableName = "BilledAssignmentBulkImportProjectAssoc";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "BulkImportProjectGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string BulkImportProjectGUID = "BulkImportProjectGUID";
 
         }
    }
}
