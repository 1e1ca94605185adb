/*
 * Provides the BilledAssignmentCallsByType table name and its eight column names as string
 * constants, both as the ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentCallsByType
     {
         public const string TableName = "BilledAssignmentCallsByType";
    
         /// <summary>
         /// Call_Type and TypeOfServiceGUID come right after BilledHistoryGUID, and the cost column
         /// is Cost.
         /// </summary>
         public static readonly string[] Fields = new string[]{"GUID", "BilledHistoryGUID", "Call_Type", "TypeOfServiceGUID", "Cost", "Call_Count", "Total_Minutes", "Mission_Funded_Cost"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string BilledHistoryGUID = "BilledHistoryGUID";
             public const string Call_Type = "Call_Type";
             public const string TypeOfServiceGUID = "TypeOfServiceGUID";
             public const string Cost = "Cost";
             public const string Call_Count = "Call_Count";
             public const string Total_Minutes = "Total_Minutes";
             public const string Mission_Funded_Cost = "Mission_Funded_Cost";
 
         }
    }
}
