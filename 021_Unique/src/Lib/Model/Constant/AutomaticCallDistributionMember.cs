/*
 * Names the AutomaticCallDistributionMember table and its five columns as string constants:
 * TableName, the ordered Fields array, and one Field constant per column, each string matching its
 * identifier.
 */
namespace Unique.Lib.Model.Constant
{
    public static class AutomaticCallDistributionMember
     {
         public const string TableName = "AutomaticCallDistributionMember";
    
         public static readonly string[] Fields = new string[]{"GUID", "DirLineGUID", "AcdGroupGUID", "Position", "Is_Primary"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string DirLineGUID = "DirLineGUID";
             public const string AcdGroupGUID = "AcdGroupGUID";
             public const string Position = "Position";
             public const string Is_Primary = "Is_Primary";
 
         }
    }
}
