/*
 * Names the PasswordDictionary table and its one column, Forbidden_Word, as both a single-entry
 * array and a constant.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PasswordDictionary
    {
        public const string TableName = "PasswordDictionary";
        public static readonly string[] Fields = new string[]
        {
            "Forbidden_Word",
        };

        public static class Field
        {
            public const string Forbidden_Word = "Forbidden_Word";
        }
    }
}
