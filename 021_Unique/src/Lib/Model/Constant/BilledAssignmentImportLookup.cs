/*
 * Provides the BilledAssignmentImportLookup table name and its eight column names as string
 * constants. Fields and Field list them in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentImportLookup
     {
         public const string TableName = "BilledAssignmentImportLookup";
    
         /// <summary>
         /// Item_Number_or_Name and Item_Type match BilledAssignment, but this list has
         /// Building_Name and Site in place of BuildingGUID and SiteGUID.
         /// </summary>
         public static readonly string[] Fields = new string[]{"GUID", "Item_Number_or_Name", "Item_Type", "Building_Name", "Site", "Port_Name", "PortDescription", "IsParent"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string Item_Number_or_Name = "Item_Number_or_Name";
             public const string Item_Type = "Item_Type";
             public const string Building_Name = "Building_Name";
             public const string Site = "Site";
             public const string Port_Name = "Port_Name";
             public const string PortDescription = "PortDescription";
             public const string IsParent = "IsParent";
 
         }
    }
}
