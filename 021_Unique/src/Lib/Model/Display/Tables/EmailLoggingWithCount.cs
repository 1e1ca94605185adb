/*
 * Maps rows of EmailLoggingWithCount. Its columns are those of EmailLogging, in the same names and
 * types, followed by Attachment_Count, the same nullable int that EmailAttachmentCount carries.
 * Unlike EmailLogging it declares no primary key and has no constructor, so GUID keeps its default
 * until assigned. Each setter stores its value and then calls MarkColumnModified with the column
 * name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("EmailLoggingWithCount")]
    [ExplicitColumns]
    [DisplayModel]
    public class EmailLoggingWithCount : CairsDBRecord<EmailLoggingWithCount>
    {
        /// <summary>
        /// Here GUID is a plain mapped column, not a declared key, and nothing in this class
        /// generates it.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Subject;
        [Column("Subject")]
        public string Subject
        {
            get { return _Subject; }
            set { _Subject = value; MarkColumnModified("Subject"); }
        }

        private string _Message_Body;
        [Column("Message_Body")]
        public string Message_Body
        {
            get { return _Message_Body; }
            set { _Message_Body = value; MarkColumnModified("Message_Body"); }
        }

        private string _Send_To;
        [Column("Send_To")]
        public string Send_To
        {
            get { return _Send_To; }
            set { _Send_To = value; MarkColumnModified("Send_To"); }
        }

        private string _Error_Message;
        [Column("Error_Message")]
        public string Error_Message
        {
            get { return _Error_Message; }
            set { _Error_Message = value; MarkColumnModified("Error_Message"); }
        }

        private string _Error_Details;
        [Column("Error_Details")]
        public string Error_Details
        {
            get { return _Error_Details; }
            set { _Error_Details = value; MarkColumnModified("Error_Details"); }
        }

        /// <summary>
        /// Non-nullable, so an unassigned Error_Date reads DateTime.MinValue rather than null.
        /// </summary>
        private System.DateTime _Error_Date;
        [Column("Error_Date")]
        public System.DateTime Error_Date
        {
            get { return _Error_Date; }
            set { _Error_Date = value; MarkColumnModified("Error_Date"); }
        }

        /// <summary>
        /// A byte, limited to 0 through 255.
        /// </summary>
        private byte _Resend_Status;
        [Column("Resend_Status")]
        public byte Resend_Status
        {
            get { return _Resend_Status; }
            set { _Resend_Status = value; MarkColumnModified("Resend_Status"); }
        }

        private string _Sent_From;
        [Column("Sent_From")]
        public string Sent_From
        {
            get { return _Sent_From; }
            set { _Sent_From = value; MarkColumnModified("Sent_From"); }
        }

        private string _Successfully_Resent_To;
        [Column("Successfully_Resent_To")]
        public string Successfully_Resent_To
        {
            get { return _Successfully_Resent_To; }
            set { _Successfully_Resent_To = value; MarkColumnModified("Successfully_Resent_To"); }
        }

        private string _Failed_To_Resend_To;
        [Column("Failed_To_Resend_To")]
        public string Failed_To_Resend_To
        {
            get { return _Failed_To_Resend_To; }
            set { _Failed_To_Resend_To = value; MarkColumnModified("Failed_To_Resend_To"); }
        }

        /// <summary>
        /// Nullable: null and 0 are distinct. A NULL column value maps to null, not 0, so callers
        /// summing or comparing counts must decide how to treat null.
        /// </summary>
        private int? _Attachment_Count;
        [Column("Attachment_Count")]
        public int? Attachment_Count
        {
            get { return _Attachment_Count; }
            set { _Attachment_Count = value; MarkColumnModified("Attachment_Count"); }
        }
    }
}
