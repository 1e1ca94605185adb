/*
 * Names the same eleven fields as EmailLogging, in the same order, plus Attachment_Count at the
 * end. Fields lists all twelve.
 */
namespace Unique.Lib.Model.Constant
{
    public static class EmailLoggingWithCount
    {
        public const string TableName = "EmailLoggingWithCount";

        /// <summary>
        /// The first eleven entries match EmailLogging's Fields one for one, so index positions
        /// line up across the two lists. Attachment_Count is added as the twelfth.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.Subject, 
            Field.Message_Body, 
            Field.Send_To, 
            Field.Error_Message, 
            Field.Error_Details, 
            Field.Error_Date, 
            Field.Resend_Status, 
            Field.Sent_From, 
            Field.Successfully_Resent_To, 
            Field.Failed_To_Resend_To,
            Field.Attachment_Count
        };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string Subject = "Subject";
			public const string Message_Body = "Message_Body";
			public const string Send_To = "Send_To";
			public const string Error_Message = "Error_Message";
			public const string Error_Details = "Error_Details";
			public const string Error_Date = "Error_Date";
			public const string Resend_Status = "Resend_Status";
			public const string Sent_From = "Sent_From";
			public const string Successfully_Resent_To = "Successfully_Resent_To";
			public const string Failed_To_Resend_To = "Failed_To_Resend_To";
            /// <summary>
            /// Same text as EmailAttachmentCount's Attachment_Count field.
            /// </summary>
            public const string Attachment_Count = "Attachment_Count";
        }
    }
}
