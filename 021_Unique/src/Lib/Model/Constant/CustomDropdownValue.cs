/*
 * Holds five field-name constants and a Fields array that repeats them in declaration order; the
 * list is identical to the one in CustomDropdownFieldValue.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CustomDropdownValue
    {
        /// <summary>
        /// This string is CustomDropdownValues, with a trailing s the class name lacks, and it
        /// differs from the name CustomDropdownFieldValue uses.
        /// </summary>
        public const string TableName = "CustomDropdownValues";

        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.CustomDropdownMainGUID
            ,Field.Value
            ,Field.Notes
            ,Field.Sort
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CustomDropdownMainGUID = "CustomDropdownMainGUID";
            public const string Value = "Value";
            public const string Notes = "Notes";
            public const string Sort = "Sort";
        }
        
    }
}
