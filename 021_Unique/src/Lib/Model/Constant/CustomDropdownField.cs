/*
 * Holds the CustomDropdownField name and two field-name constants, GUID and Field_Name, which are
 * also listed in Fields.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CustomDropdownField
    {
        public const string TableName = "CustomDropdownField";

        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.Field_Name
        };
        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// Field_Name has the same spelling as the entry of that name in CustomDropdownMain.
            /// </summary>
            public const string Field_Name = "Field_Name";
        }
        
    }
}
