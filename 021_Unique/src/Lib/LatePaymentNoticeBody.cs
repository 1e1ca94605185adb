/*
 * Names the LatePaymentNoticeBody table and its three columns, as the ordered Fields array and as
 * Field constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class LatePaymentNoticeBody
            {
                public static readonly string[] Fields = { "GUID", "NoticeTemplateGUID", "DocumentBodyHTML"
                            };
                public const string TableName = "LatePaymentNoticeBody";
                public static class Field
                {
                    public const string GUID = "GUID";
                    /// <summary>
                    /// NoticeTemplateGUID has the same spelling as the column in LatePaymentAction.
                    /// </summary>
                    public const string NoticeTemplateGUID = "NoticeTemplateGUID";
                    public const string DocumentBodyHTML = "DocumentBodyHTML";

                }
            }
        }
    }
}
