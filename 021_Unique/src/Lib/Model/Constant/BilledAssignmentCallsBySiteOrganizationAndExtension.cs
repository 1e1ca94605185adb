/*
 * Holds the BilledAssignmentCallsBySiteOrganizationAndExtension table name and its eleven column
 * names as string constants, in the same order in Fields and in Field.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentCallsBySiteOrganizationAndExtension
     {
         public const string TableName = "BilledAssignmentCallsBySiteOrganizationAndExtension";
    
         /// <summary>
         /// This is the BilledAssignmentCallsBySiteAndOrganization list with Directory_Number
         /// inserted after OrgGUID. It keeps Total_Cost, where the by-extension list uses Cost.
         /// </summary>
         public static readonly string[] Fields = new string[]{"GUID", "BilledHistoryGUID", "SiteGUID", "OrgGUID", "Directory_Number", "Call_Type", "TypeOfServiceGUID", "Total_Cost", "Call_Count", "Total_Minutes", "Mission_Funded_Cost"};
         public static class Field
         {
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
