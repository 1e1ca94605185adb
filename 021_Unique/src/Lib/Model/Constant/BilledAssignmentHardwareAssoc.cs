/*
 * Names the BilledAssignmentHardwareAssoc table and its two columns, BilledAssignmentGUID and
 * HardwareGUID, as string constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentHardwareAssoc
     {
         public const string TableName = "BilledAssignmentHardwareAssoc";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "HardwareGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string HardwareGUID = "HardwareGUID";
 
         }
    }
}
