/*
 * Supplies the BilledAssignmentCallsByTypeAndAuthCode table name and its nine column names as
 * string constants, kept in the same order in Fields and Field.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentCallsByTypeAndAuthCode
     {
         public const string TableName = "BilledAssignmentCallsByTypeAndAuthCode";
    
         /// <summary>
         /// This is the BilledAssignmentCallsByType list with Authorization_Code added after
         /// TypeOfServiceGUID. Every other column keeps its relative order.
         /// </summary>
         public static readonly string[] Fields = new string[]{"GUID", "BilledHistoryGUID", "Call_Type", "TypeOfServiceGUID", "Authorization_Code", "Cost", "Call_Count", "Total_Minutes", "Mission_Funded_Cost"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string BilledHistoryGUID = "BilledHistoryGUID";
             public const string Call_Type = "Call_Type";
             public const string TypeOfServiceGUID = "TypeOfServiceGUID";
             public const string Authorization_Code = "Authorization_Code";
             public const string Cost = "Cost";
             public const string Call_Count = "Call_Count";
             public const string Total_Minutes = "Total_Minutes";
             public const string Mission_Funded_Cost = "Mission_Funded_Cost";
 
         }
    }
}
