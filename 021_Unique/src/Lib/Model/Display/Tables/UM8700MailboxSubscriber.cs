/*
 * Holds subscriber settings for a mailbox in the UM8700MailboxSubscriber table, keyed by a Guid
 * that the constructor generates and assigns through the GUID setter. Every setter stores its
 * value and calls MarkColumnModified with its column name. The record links to a mailbox through
 * the non-nullable UM8700MailboxGUID, and to optional time zone and class-of-service records
 * through nullable Guid columns. Its status codes are nullable bytes and its switches are plain
 * booleans.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UM8700MailboxSubscriber")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UM8700MailboxSubscriber : CairsDBRecord<UM8700MailboxSubscriber>
    {
        public UM8700MailboxSubscriber()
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

        /// <summary>
        /// A required link that the constructor does not set, so it must be assigned explicitly.
        /// </summary>
        private System.Guid _UM8700MailboxGUID;
        [Column("UM8700MailboxGUID")]
        public System.Guid UM8700MailboxGUID
        {
            get { return _UM8700MailboxGUID; }
            set { _UM8700MailboxGUID = value; MarkColumnModified("UM8700MailboxGUID"); }
        }

        /// <summary>
        /// Stored as given: the setter neither validates nor trims the address, and it accepts
        /// null.
        /// </summary>
        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        /// <summary>
        /// Optional link that stays null until assigned, like UM8700ClassOfServiceMailboxGUID
        /// below.
        /// </summary>
        private System.Guid? _MailboxSubscriberTimeZoneGUID;
        [Column("MailboxSubscriberTimeZoneGUID")]
        public System.Guid? MailboxSubscriberTimeZoneGUID
        {
            get { return _MailboxSubscriberTimeZoneGUID; }
            set { _MailboxSubscriberTimeZoneGUID = value; MarkColumnModified("MailboxSubscriberTimeZoneGUID"); }
        }

        private System.Guid? _UM8700ClassOfServiceMailboxGUID;
        [Column("UM8700ClassOfServiceMailboxGUID")]
        public System.Guid? UM8700ClassOfServiceMailboxGUID
        {
            get { return _UM8700ClassOfServiceMailboxGUID; }
            set { _UM8700ClassOfServiceMailboxGUID = value; MarkColumnModified("UM8700ClassOfServiceMailboxGUID"); }
        }

        /// <summary>
        /// Enable_Condition, Accept_Message_Condition and Password_Reset_Status are byte? codes, so
        /// each can be null or 0 through 255, and a new instance starts at null rather than 0.
        /// </summary>
        private byte? _Enable_Condition;
        [Column("Enable_Condition")]
        public byte? Enable_Condition
        {
            get { return _Enable_Condition; }
            set { _Enable_Condition = value; MarkColumnModified("Enable_Condition"); }
        }

        /// <summary>
        /// Setup_Required, Personal_Assistance_On, Use_System_Security_Policy and
        /// Allow_Password_Reset start false and are not marked modified until assigned.
        /// </summary>
        private bool _Setup_Required;
        [Column("Setup_Required")]
        public bool Setup_Required
        {
            get { return _Setup_Required; }
            set { _Setup_Required = value; MarkColumnModified("Setup_Required"); }
        }

        private bool _Personal_Assistance_On;
        [Column("Personal_Assistance_On")]
        public bool Personal_Assistance_On
        {
            get { return _Personal_Assistance_On; }
            set { _Personal_Assistance_On = value; MarkColumnModified("Personal_Assistance_On"); }
        }

        private byte? _Accept_Message_Condition;
        [Column("Accept_Message_Condition")]
        public byte? Accept_Message_Condition
        {
            get { return _Accept_Message_Condition; }
            set { _Accept_Message_Condition = value; MarkColumnModified("Accept_Message_Condition"); }
        }

        /// <summary>
        /// Nullable here, whereas UM8700PasswordReset keeps a non-nullable
        /// Password_Reset_Last_Status byte.
        /// </summary>
        private byte? _Password_Reset_Status;
        [Column("Password_Reset_Status")]
        public byte? Password_Reset_Status
        {
            get { return _Password_Reset_Status; }
            set { _Password_Reset_Status = value; MarkColumnModified("Password_Reset_Status"); }
        }

        private bool _Use_System_Security_Policy;
        [Column("Use_System_Security_Policy")]
        public bool Use_System_Security_Policy
        {
            get { return _Use_System_Security_Policy; }
            set { _Use_System_Security_Policy = value; MarkColumnModified("Use_System_Security_Policy"); }
        }

        private bool _Allow_Password_Reset;
        [Column("Allow_Password_Reset")]
        public bool Allow_Password_Reset
        {
            get { return _Allow_Password_Reset; }
            set { _Allow_Password_Reset = value; MarkColumnModified("Allow_Password_Reset"); }
        }
    }
}
