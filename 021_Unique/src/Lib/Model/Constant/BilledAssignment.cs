/*
 * Provides the BilledAssignment table name and its ten column names as string constants. Fields
 * lists them in order, and the nested Field class repeats each one under its own identifier.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignment
     {
         public const string TableName = "BilledAssignment";
    
         /// <summary>
         /// ParentGUID and GUID share the same key form; the array keeps the key columns first and
         /// the three date columns last.
         /// </summary>
         public static readonly string[] Fields = new string[]{"GUID", "ParentGUID", "Item_Number_or_Name", "Item_Type", "BuildingGUID", "SiteGUID", "CustomerCodeGUID", "Install_Date", "Delete_Date", "Last_Billed_Date"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string ParentGUID = "ParentGUID";
             public const string Item_Number_or_Name = "Item_Number_or_Name";
             public const string Item_Type = "Item_Type";
             public const string BuildingGUID = "BuildingGUID";
             public const string SiteGUID = "SiteGUID";
             public const string CustomerCodeGUID = "CustomerCodeGUID";
             public const string Install_Date = "Install_Date";
             public const string Delete_Date = "Delete_Date";
             public const string Last_Billed_Date = "Last_Billed_Date";
 
         }
    }
}
