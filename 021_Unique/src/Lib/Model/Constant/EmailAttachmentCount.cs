/*
 * Names two fields, EmailLogGuid and Attachment_Count, for attachment counts per email log entry.
 * Fields lists them in that order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class EmailAttachmentCount
    {
        public const string TableName = "EmailAttachmentCount";

        public static readonly string[] Fields = { 
            Field.EmailLogGuid, 
            Field.Attachment_Count
        };

        public static class Field
        {
            /// <summary>
            /// Same text as EmailAttachment's EmailLogGuid, so counts and attachments refer to a
            /// log entry by the same field name.
            /// </summary>
            public const string EmailLogGuid = "EmailLogGuid";
            public const string Attachment_Count = "Attachment_Count";
        }
    }
}
