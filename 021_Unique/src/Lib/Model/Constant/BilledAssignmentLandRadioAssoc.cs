/*
 * Holds the BilledAssignmentLandRadioAssoc table name and its two column names,
 * BilledAssignmentGUID and LandRadioGUID, as string constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentLandRadioAssoc
     {
         public const string TableName = "BilledAssignmentLandRadioAssoc";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "LandRadioGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string LandRadioGUID = "LandRadioGUID";
 
         }
    }
}
