/*
 * Records one password reset for a mailbox in the UM8700PasswordReset table, keyed by a Guid
 * generated in the constructor through the tracked GUID setter. The request time is required,
 * while the reset and email times are nullable, so a row can carry a request time with neither
 * later time set. Each setter marks its column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UM8700PasswordReset")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UM8700PasswordReset : CairsDBRecord<UM8700PasswordReset>
    {
        public UM8700PasswordReset()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _UM8700MailboxGUID;
        [Column("UM8700MailboxGUID")]
        public System.Guid UM8700MailboxGUID
        {
            get { return _UM8700MailboxGUID; }
            set { _UM8700MailboxGUID = value; MarkColumnModified("UM8700MailboxGUID"); }
        }

        /// <summary>
        /// Non-nullable, so a new instance reads DateTime.MinValue here until a request time is
        /// assigned.
        /// </summary>
        private System.DateTime _Request_Date_and_Time;
        [Column("Request_Date_and_Time")]
        public System.DateTime Request_Date_and_Time
        {
            get { return _Request_Date_and_Time; }
            set { _Request_Date_and_Time = value; MarkColumnModified("Request_Date_and_Time"); }
        }

        /// <summary>
        /// Null leaves the reset time unset; Email_Date_and_Time below follows the same rule.
        /// </summary>
        private System.DateTime? _Reset_Date_and_Time;
        [Column("Reset_Date_and_Time")]
        public System.DateTime? Reset_Date_and_Time
        {
            get { return _Reset_Date_and_Time; }
            set { _Reset_Date_and_Time = value; MarkColumnModified("Reset_Date_and_Time"); }
        }

        private System.DateTime? _Email_Date_and_Time;
        [Column("Email_Date_and_Time")]
        public System.DateTime? Email_Date_and_Time
        {
            get { return _Email_Date_and_Time; }
            set { _Email_Date_and_Time = value; MarkColumnModified("Email_Date_and_Time"); }
        }

        /// <summary>
        /// A byte status code from 0 through 255 with no null state, so a new record reads 0 until
        /// assigned.
        /// </summary>
        private byte _Password_Reset_Last_Status;
        [Column("Password_Reset_Last_Status")]
        public byte Password_Reset_Last_Status
        {
            get { return _Password_Reset_Last_Status; }
            set { _Password_Reset_Last_Status = value; MarkColumnModified("Password_Reset_Last_Status"); }
        }

        /// <summary>
        /// Free text that the setter stores without any length check.
        /// </summary>
        private string _Additional_Status_Information;
        [Column("Additional_Status_Information")]
        public string Additional_Status_Information
        {
            get { return _Additional_Status_Information; }
            set { _Additional_Status_Information = value; MarkColumnModified("Additional_Status_Information"); }
        }
    }
}
