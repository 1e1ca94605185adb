/*
 * Names the late payment action source and its ten columns, as the ordered Fields array and as
 * Field constants.
 */
using System;
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class LatePaymentAction
            {
                /// <summary>
                /// The ten names here are in the same order as the Field constants below.
                /// </summary>
                public static readonly string[] Fields = { "GUID", "Days_Past_Due", "Action", "NoticeTemplateGUID", "CommanderNoticeGUID", "WorkFlowGUID", "SiteGUID", "Account_Status", "Exclude_Selected_Status", "Description"
                            };
                /// <summary>
                /// The value is plural, "LatePaymentActions", while the class name is singular.
                /// Take the name from this constant rather than deriving it from the class name.
                /// </summary>
                public const string TableName = "LatePaymentActions";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string Days_Past_Due = "Days_Past_Due";
                    public const string Action = "Action";
                    /// <summary>
                    /// NoticeTemplateGUID is also a column of LatePaymentNoticeBody, with the same
                    /// spelling.
                    /// </summary>
                    public const string NoticeTemplateGUID = "NoticeTemplateGUID";
                    public const string CommanderNoticeGUID = "CommanderNoticeGUID";
                    public const string WorkFlowGUID = "WorkFlowGUID";
                    public const string SiteGUID = "SiteGUID";
                    public const string Account_Status = "Account_Status";
                    public const string Exclude_Selected_Status = "Exclude_Selected_Status";
                    public const string Description = "Description";

                }
            }
        }
    }
}
