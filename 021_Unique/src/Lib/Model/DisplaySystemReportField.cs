/*
 * Names the DisplaySystemReportField table and its four columns; Fields lists the Field constants
 * in declaration order.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DisplaySystemReportField
        {
            public const string TableName = "DisplaySystemReportField";

            public static readonly string[] Fields = {
                  Field.GUID
                , Field.DisplaySystemReportGroupGUID
                , Field.Sort
                , Field.Field_Name
            };

            public static class Field
            {
                public const string GUID = "GUID";
                /// <summary>
                /// Its name matches the DisplaySystemReportGroup class in this namespace.
                /// </summary>
                public const string DisplaySystemReportGroupGUID = "DisplaySystemReportGroupGUID";
                /// <summary>
                /// Sort is only a column name; nothing here orders Fields by it.
                /// </summary>
                public const string Sort = "Sort";
                public const string Field_Name = "Field_Name";
            }
        }
    }
}
