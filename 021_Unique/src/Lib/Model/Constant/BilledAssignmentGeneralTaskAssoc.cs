/*
 * Holds two column names for a general-task association whose table name,
 * BilledAssignment_IU_General_Task_Main, differs from the class name.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentGeneralTaskAssoc
     {
         public const string TableName = "BilledAssignment_IU_General_Task_Main";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "GeneralTaskGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string GeneralTaskGUID = "GeneralTaskGUID";
 
         }
    }
}
