/*
 * Holds the BilledAssignmentOrgAssoc table name and its two column names, BilledAssignmentGUID and
 * OrganizationGUID, as string constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentOrgAssoc
     {
         public const string TableName = "BilledAssignmentOrgAssoc";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "OrganizationGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string OrganizationGUID = "OrganizationGUID";
 
         }
    }
}
