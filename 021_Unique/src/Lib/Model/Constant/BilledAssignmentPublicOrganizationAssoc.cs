/*
 * Names the BilledAssignmentPublicOrganizationAssoc table and its two columns,
 * BilledAssignmentGUID and PublicOrganizationGUID, as string constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentPublicOrganizationAssoc
     {
         public const string TableName = "BilledAssignmentPublicOrganizationAssoc";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "PublicOrganizationGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string PublicOrganizationGUID = "PublicOrganizationGUID";
 
         }
    }
}
