/*
 * Names the BilledAssignmentSetMainAssoc table and its two columns, BilledAssignmentGUID and
 * SetMainGUID, as string constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentSetMainAssoc
     {
         public const string TableName = "BilledAssignmentSetMainAssoc";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "SetMainGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string SetMainGUID = "SetMainGUID";
 
         }
    }
}
