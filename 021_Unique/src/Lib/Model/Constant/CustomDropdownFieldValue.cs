/*
 * Defines five field-name constants and a Fields array that lists them in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CustomDropdownFieldValue
    {
        /// <summary>
        /// This string ends in Values, so it differs from the class name CustomDropdownFieldValue,
        /// and a name built from the class would miss the trailing s.
        /// </summary>
        public const string TableName = "CustomDropdownFieldValues";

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
