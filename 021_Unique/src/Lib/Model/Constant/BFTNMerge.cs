/*
 * Names the BFTNMerge table and its two columns, SetButtonGUID and BFTN, as string constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BFTNMerge
     {
         public const string TableName = "BFTNMerge";
    
         public static readonly string[] Fields = new string[]{"SetButtonGUID", "BFTN"};
         public static class Field
         {
             public const string SetButtonGUID = "SetButtonGUID";
             public const string BFTN = "BFTN";
 
         }
    }
}
