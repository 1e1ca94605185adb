/*
 * Names the MetadataStatistics source and its eight columns, as the ordered Fields array and as
 * Field constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class MetadataStatistic
            {
                public static readonly string[] Fields = { "GUID", "MetadataKey", "SchemaKey", "LastRunDate", "LastRunByUser", "TotalTimesRunThisMonth", "Year", "Month" };
                /// <summary>
                /// The value is plural, "MetadataStatistics", while the class name is singular.
                /// </summary>
                public const string TableName = "MetadataStatistics";
                public static class Field
                {
                    public const string GUID = "GUID";
                    /// <summary>
                    /// MetadataKey has the same name as in MetadataByUser, and SchemaKey the same
                    /// as in LastReportByUser.
                    /// </summary>
                    public const string MetadataKey = "MetadataKey";
                    public const string SchemaKey = "SchemaKey";
                    public const string LastRunDate = "LastRunDate";
                    public const string LastRunByUser = "LastRunByUser";
                    public const string TotalTimesRunThisMonth = "TotalTimesRunThisMonth";
                    /// <summary>
                    /// Year and Month are separate columns at indexes 6 and 7, next to
                    /// TotalTimesRunThisMonth at index 5.
                    /// </summary>
                    public const string Year = "Year";
                    public const string Month = "Month";

                }
            }
        }
    }
}
