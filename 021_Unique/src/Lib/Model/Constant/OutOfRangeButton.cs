/*
 * Names the single column of a table whose name, OutOfRangeButtons, is plural, unlike the class
 * name.
 */
namespace Unique.Lib.Model.Constant
{
    public static class OutOfRangeButton
    {
        public const string TableName = "OutOfRangeButtons";
        public static readonly string[] Fields = new string[]
        {
            "SetButtonGUID",
        };

        public static class Field
        {
            public const string SetButtonGUID = "SetButtonGUID";
        }
    }
}
