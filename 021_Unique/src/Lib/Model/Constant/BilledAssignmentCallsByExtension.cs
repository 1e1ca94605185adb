/*
 * Provides the BilledAssignmentCallsByExtension table name and its seven column names as string
 * constants. Fields and Field list them in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentCallsByExtension
     {
         public const string TableName = "BilledAssignmentCallsByExtension";
    
         /// <summary>
         /// The cost column here is named Cost, while the by-site tables call theirs Total_Cost, so
         /// the two constants are not interchangeable.
         /// </summary>
         public static readonly string[] Fields = new string[]{"GUID", "BilledHistoryGUID", "Directory_Number", "Cost", "Call_Count", "Total_Minutes", "Mission_Funded_Cost"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string BilledHistoryGUID = "BilledHistoryGUID";
             public const string Directory_Number = "Directory_Number";
             public const string Cost = "Cost";
             public const string Call_Count = "Call_Count";
             public const string Total_Minutes = "Total_Minutes";
             public const string Mission_Funded_Cost = "Mission_Funded_Cost";
 
         }
    }
}
