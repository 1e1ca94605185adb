/*
 * Holds the CoreDisplayKey name and its two field names, GUID and Display_Key, which are also
 * gathered in the Fields array.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CoreDisplayKey
    {
        public const string TableName = "CoreDisplayKey";

        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.Display_Key
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Display_Key = "Display_Key";
        }
        
    }
}
