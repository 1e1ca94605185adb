/*
 * Supplies string constants for thirteen columns. They are the eleven columns of
 * BilledAssignmentCallsBySiteOrganizationAndExtension in the same order, preceded by Site and
 * Organization. Fields and Field carry the same strings.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignCallsBySiteOrgAndExtWithName
     {
         /// <summary>
         /// The string ends in "WithNames", one letter longer than the class name, so callers must
         /// use this constant rather than the class name.
         /// </summary>
         public const string TableName = "BilledAssignCallsBySiteOrgAndExtWithNames";
    
         /// <summary>
         /// Site and Organization come first, ahead of the GUID column.
         /// </summary>
         public static readonly string[] Fields = new string[]{"Site", "Organization", "GUID", "BilledHistoryGUID", "SiteGUID", "OrgGUID", "Directory_Number", "Call_Type", "TypeOfServiceGUID", "Total_Cost", "Call_Count", "Total_Minutes", "Mission_Funded_Cost"};
         public static class Field
         {
             public const string Site = "Site";
             public const string Organization = "Organization";
             public const string GUID = "GUID";
             public const string BilledHistoryGUID = "BilledHistoryGUID";
             public const string SiteGUID = "SiteGUID";
             public const string OrgGUID = "OrgGUID";
             public const string Directory_Number = "Directory_Number";
             public const string Call_Type = "Call_Type";
             public const string TypeOfServiceGUID = "TypeOfServiceGUID";
             public const string Total_Cost = "Total_Cost";
             public const string Call_Count = "Call_Count";
             public const string Total_Minutes = "Total_Minutes";
             public const string Mission_Funded_Cost = "Mission_Funded_Cost";
 
         }
    }
}
