/*
 * Holds the BilledAssignmentCallsByTypeAndExtension table name and its nine column names as string
 * constants, in the same order in Fields and Field.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentCallsByTypeAndExtension
     {
         public const string TableName = "BilledAssignmentCallsByTypeAndExtension";
    
         /// <summary>
         /// This is the BilledAssignmentCallsByType list with Directory_Number inserted before
         /// Call_Type, so each position from Call_Type onward is shifted by one.
         /// </summary>
         public static readonly string[] Fields = new string[]{"GUID", "BilledHistoryGUID", "Directory_Number", "Call_Type", "TypeOfServiceGUID", "Cost", "Call_Count", "Total_Minutes", "Mission_Funded_Cost"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string BilledHistoryGUID = "BilledHistoryGUID";
             public const string Directory_Number = "Directory_Number";
             public const string Call_Type = "Call_Type";
             public const string TypeOfServiceGUID = "TypeOfServiceGUID";
             public const string Cost = "Cost";
             public const string Call_Count = "Call_Count";
             public const string Total_Minutes = "Total_Minutes";
             public const string Mission_Funded_Cost = "Mission_Funded_Cost";
 
         }
    }
}
