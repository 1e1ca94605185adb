/*
 * Names the BilledAssignmentCallsBySiteAndOrganization table and its ten columns as string
 * constants. The ordered Fields array and the Field constants hold identical strings.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentCallsBySiteAndOrganization
     {
         public const string TableName = "BilledAssignmentCallsBySiteAndOrganization";
    
         /// <summary>
         /// The cost column is Total_Cost here rather than Cost, and the organization key is
         /// spelled OrgGUID, not OrganizationGUID as in the account tables.
         /// </summary>
         public static readonly string[] Fields = new string[]{"GUID", "BilledHistoryGUID", "SiteGUID", "OrgGUID", "Call_Type", "TypeOfServiceGUID", "Total_Cost", "Call_Count", "Total_Minutes", "Mission_Funded_Cost"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string BilledHistoryGUID = "BilledHistoryGUID";
             public const string SiteGUID = "SiteGUID";
             public const string OrgGUID = "OrgGUID";
             public const string Call_Type = "Call_Type";
             public const string TypeOfServiceGUID = "TypeOfServiceGUID";
             public const string Total_Cost = "Total_Cost";
             public const string Call_Count = "Call_Count";
             public const string Total_Minutes = "Total_Minutes";
             public const string Mission_Funded_Cost = "Mission_Funded_Cost";
 
         }
    }
}
