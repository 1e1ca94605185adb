/*
 * Names the DisplayChartsByUser table and its four columns, with Fields listing the Field
 * constants in declaration order.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DisplayChartsByUser
        {
            public const string TableName = "DisplayChartsByUser";

            public static readonly string[] Fields = {
                  Field.GUID
                , Field.UserGUID
                , Field.ChartKey
                , Field.MenuKey
            };

            public static class Field
            {
                public const string GUID = "GUID";
                public const string UserGUID = "UserGUID";
                /// <summary>
                /// ChartKey and MenuKey use Key without an underscore, unlike Display_Key in
                /// DisplaySystemReportGroup.
                /// </summary>
                public const string ChartKey = "ChartKey";
                public const string MenuKey = "MenuKey";
            }
        }
    }
}
