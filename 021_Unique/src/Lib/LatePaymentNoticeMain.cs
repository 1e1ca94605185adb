/*
 * Names the LatePaymentNoticeMain table and its three columns, GUID, Notice_Name and
 * Email_Subject. They are kept in column order in Fields and as individual constants in Field.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class LatePaymentNoticeMain
            {
                public static readonly string[] Fields = { "GUID", "Notice_Name", "Email_Subject" };
                public const string TableName = "LatePaymentNoticeMain";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string Notice_Name = "Notice_Name";
                    public const string Email_Subject = "Email_Subject";

                }
            }
        }
    }
}
