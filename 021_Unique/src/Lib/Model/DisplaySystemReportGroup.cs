/*
 * Names the DisplaySystemReportGroup table and its three columns, listed in Fields in declaration
 * order.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DisplaySystemReportGroup
        {
            public const string TableName = "DisplaySystemReportGroup";

            public static readonly string[] Fields = {
                  Field.GUID
                , Field.Display_Key
                , Field.Report_Name
            };

            public static class Field
            {
                public const string GUID = "GUID";
                /// <summary>
                /// Display_Key has an underscore, whereas DisplayCustomization spells its column
                /// DisplayKey.
                /// </summary>
                public const string Display_Key = "Display_Key";
                public const string Report_Name = "Report_Name";
            }
        }
    }
}
