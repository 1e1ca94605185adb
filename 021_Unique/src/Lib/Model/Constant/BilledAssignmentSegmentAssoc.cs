/*
 * Provides the BilledAssignmentSegmentAssoc table name and its two column names,
 * BilledAssignmentGUID and SegmentGUID, as string constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentSegmentAssoc
     {
         public const string TableName = "BilledAssignmentSegmentAssoc";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "SegmentGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string SegmentGUID = "SegmentGUID";
 
         }
    }
}
