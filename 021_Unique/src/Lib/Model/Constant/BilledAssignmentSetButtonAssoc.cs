/*
 * Holds the BilledAssignmentSetButtonAssoc table name and its two column names,
 * BilledAssignmentGUID and SetButtonGUID, as string constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentSetButtonAssoc
     {
         public const string TableName = "BilledAssignmentSetButtonAssoc";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "SetButtonGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string SetButtonGUID = "SetButtonGUID";
 
         }
    }
}
