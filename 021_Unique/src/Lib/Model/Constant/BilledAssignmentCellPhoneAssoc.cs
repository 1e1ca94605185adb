/*
 * Names the BilledAssignmentCellPhoneAssoc table and its two columns, BilledAssignmentGUID and
 * CellPhoneGUID, as string constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentCellPhoneAssoc
     {
         public const string TableName = "BilledAssignmentCellPhoneAssoc";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "CellPhoneGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string CellPhoneGUID = "CellPhoneGUID";
 
         }
    }
}
