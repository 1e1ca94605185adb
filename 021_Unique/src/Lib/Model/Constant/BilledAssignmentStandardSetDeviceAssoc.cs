/*
 * Provides the BilledAssignmentStandardSetDeviceAssoc table name and its two column names,
 * BilledAssignmentGUID and StandardSetGUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentStandardSetDeviceAssoc
     {
         public const string TableName = "BilledAssignmentStandardSetDeviceAssoc";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "StandardSetGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string StandardSetGUID = "StandardSetGUID";
 
         }
    }
}
