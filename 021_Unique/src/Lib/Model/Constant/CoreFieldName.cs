/*
 * Supplies the CoreFieldName name and its two field names, Standard_Name and Custom_Name, which
 * are also listed in Fields.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CoreFieldName
    {
        public const string TableName = "CoreFieldName";

        /// <summary>
        /// Unlike most classes here, this list has no GUID entry.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.Standard_Name
            ,Field.Custom_Name
        };
        public static class Field
        {
            public const string Standard_Name = "Standard_Name";
            public const string Custom_Name = "Custom_Name";
        }
        
    }
}
