/*
 * Supplies the BilledAssignmentAccountChange table name and its nine column names as string
 * constants. Fields and the nested Field class carry the same strings in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentAccountChange
     {
         public const string TableName = "BilledAssignmentAccountChange";
    
         /// <summary>
         /// Unlike the other account lists, this one has ChangeDate, BillingRunGUID, FiscalYear,
         /// LogActionType and a review date range beside ChargeType.
         /// </summary>
         public static readonly string[] Fields = new string[]{"GUID", "BilledAssignmentGUID", "ChangeDate", "BillingRunGUID", "FiscalYear", "LogActionType", "ChargeType", "ReviewStartDate", "ReviewEndDate"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string ChangeDate = "ChangeDate";
             public const string BillingRunGUID = "BillingRunGUID";
             public const string FiscalYear = "FiscalYear";
             public const string LogActionType = "LogActionType";
             public const string ChargeType = "ChargeType";
             public const string ReviewStartDate = "ReviewStartDate";
             public const string ReviewEndDate = "ReviewEndDate";
 
         }
    }
}
