/*
 * Provides the CustomDropdownMain name and four field-name constants, listed in declaration order
 * by Fields.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CustomDropdownMain
    {
        /// <summary>
        /// The CustomDropdownMainGUID entry in CustomDropdownValue and CustomDropdownFieldValue is
        /// this class name followed by GUID.
        /// </summary>
        public const string TableName = "CustomDropdownMain";

        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.Table_Name
            ,Field.Field_Name
            ,Field.Notes
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Table_Name = "Table_Name";
            public const string Field_Name = "Field_Name";
            public const string Notes = "Notes";
        }
        
    }
}
