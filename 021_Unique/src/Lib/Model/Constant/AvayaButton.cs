/*
 * Supplies string constants for the AvayaButton table: its name and its five column names. The
 * column names appear once in the Fields array and again as Field constants, in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class AvayaButton
     {
         public const string TableName = "AvayaButton";
    
         public static readonly string[] Fields = new string[]{"GUID", "Button_Number", "AvayaPhoneGUID", "AvayaStandardButtonGUID", "ButtonDetails"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string Button_Number = "Button_Number";
             public const string AvayaPhoneGUID = "AvayaPhoneGUID";
             public const string AvayaStandardButtonGUID = "AvayaStandardButtonGUID";
             public const string ButtonDetails = "ButtonDetails";
 
         }
    }
}
