/*
 * Names the ImportLogDetail table and its three columns, as an ordered array and as constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class ImportLogDetail
            {
                /// <summary>
                /// Unlike most of these classes there is no GUID column. The list starts with
                /// RecordGUID, then ImportLogMainGUID, and ends with RecordOrder.
                /// </summary>
                public static readonly string[] Fields = { "RecordGUID", "ImportLogMainGUID", "RecordOrder"
                            };
                public const string TableName = "ImportLogDetail";
                public static class Field
                {
                    public const string RecordGUID = "RecordGUID";
                    public const string ImportLogMainGUID = "ImportLogMainGUID";
                    public const string RecordOrder = "RecordOrder";

                }
            }
        }
    }
}
