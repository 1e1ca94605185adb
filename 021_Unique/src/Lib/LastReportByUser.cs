/*
 * Names the LastReportByUser table and its seven columns, once as the ordered Fields array and
 * once as Field constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class LastReportByUser
            {
                public static readonly string[] Fields = { "GUID", "UserGUID", "MenuKey", "ReportKey", "SchemaKey", "Page", "PageSize" };
                public const string TableName = "LastReportByUser";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string UserGUID = "UserGUID";
                    public const string MenuKey = "MenuKey";
                    public const string ReportKey = "ReportKey";
                    public const string SchemaKey = "SchemaKey";
                    /// <summary>
                    /// The constant name has a leading underscore, but its value is "Page", which
                    /// equals Fields[5]. Refer to it as Field._Page.
                    /// </summary>
                    public const string _Page = "Page";
                    public const string PageSize = "PageSize";

                }
            }
        }
    }
}
