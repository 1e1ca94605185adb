/*
 * Supplies the BilledAssignmentCallChargeDetail table name and its four column names as string
 * constants. The list has no GUID column of its own; its first column is CallRecordGUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentCallChargeDetail
     {
         public const string TableName = "BilledAssignmentCallChargeDetail";
    
         public static readonly string[] Fields = new string[]{"CallRecordGUID", "BilledHistoryGUID", "Cost", "Mission_Funded_Cost"};
         public static class Field
         {
             public const string CallRecordGUID = "CallRecordGUID";
             public const string BilledHistoryGUID = "BilledHistoryGUID";
             public const string Cost = "Cost";
             public const string Mission_Funded_Cost = "Mission_Funded_Cost";
 
         }
    }
}
