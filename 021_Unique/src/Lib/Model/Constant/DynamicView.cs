/*
 * Names a two-field entry: a GUID and a ViewName. Fields lists them in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class DynamicView
    {
        /// <summary>
        /// Plural "DynamicViews", unlike the class name.
        /// </summary>
        public const string TableName = "DynamicViews";

        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.ViewName 
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string ViewName = "ViewName";
        }
    }
}
