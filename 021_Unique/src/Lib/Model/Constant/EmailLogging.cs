/*
 * Names the fields of an email log entry: the message, its recipients and sender, and error
 * details. It also covers the resend status and where resending succeeded or failed. Fields lists
 * all eleven in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class EmailLogging
    {
        public const string TableName = "EmailLogging";

        /// <summary>
        /// GUID comes first and Failed_To_Resend_To last. EmailLoggingWithCount repeats this
        /// sequence and then adds one field.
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
            Field.Failed_To_Resend_To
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
			/// <summary>
			/// Resend_Status, Successfully_Resent_To and Failed_To_Resend_To are the resend-related
			/// names. Sent_From sits between them in the order.
			/// </summary>
			public const string Resend_Status = "Resend_Status";
			public const string Sent_From = "Sent_From";
			public const string Successfully_Resent_To = "Successfully_Resent_To";
			public const string Failed_To_Resend_To = "Failed_To_Resend_To";
        }
    }
}
