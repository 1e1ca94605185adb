/*
 * Provides string constants for the AutoNumberSchema table: its name and its eight column names.
 * Fields lists the columns in the same order in which the nested Field class declares them, and
 * each Field value equals its own identifier.
 */
namespace Unique.Lib.Model.Constant
{
    public static class AutoNumberSchema
     {
         public const string TableName = "AutoNumberSchema";
    
         /// <summary>
         /// The array repeats the literals rather than referring to the Field constants, so
         /// renaming a column means editing both places.
         /// </summary>
         public static readonly string[] Fields = new string[]{"GUID", "Component", "Mask", "Enabled", "Current_Increment", "Last_Increment_Update", "ResetIncrementValue", "UseFiscalYear"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string Component = "Component";
             public const string Mask = "Mask";
             public const string Enabled = "Enabled";
             public const string Current_Increment = "Current_Increment";
             public const string Last_Increment_Update = "Last_Increment_Update";
             public const string ResetIncrementValue = "ResetIncrementValue";
             public const string UseFiscalYear = "UseFiscalYear";
 
         }
    }
}
