/*
 * Stores distribution-list settings for a mailbox in the UM8700MailboxDistributionList table,
 * keyed by a Guid that the constructor creates through the tracked GUID setter. Each property
 * writes its field and then calls MarkColumnModified with its column name. The record links to a
 * mailbox through the required UM8700MailboxGUID and, optionally, through
 * UM8700DigitalNetworkingMailboxGUID. Beyond those links it carries one byte code and four
 * suppression flags.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UM8700MailboxDistributionList")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UM8700MailboxDistributionList : CairsDBRecord<UM8700MailboxDistributionList>
    {
        /// <summary>
        /// Runs before any property is set, so GUID is the first column marked modified.
        /// </summary>
        public UM8700MailboxDistributionList()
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
        /// Nullable, so a list without this link keeps null, whereas the required UM8700MailboxGUID
        /// above has no such empty state.
        /// </summary>
        private System.Guid? _UM8700DigitalNetworkingMailboxGUID;
        [Column("UM8700DigitalNetworkingMailboxGUID")]
        public System.Guid? UM8700DigitalNetworkingMailboxGUID
        {
            get { return _UM8700DigitalNetworkingMailboxGUID; }
            set { _UM8700DigitalNetworkingMailboxGUID = value; MarkColumnModified("UM8700DigitalNetworkingMailboxGUID"); }
        }

        /// <summary>
        /// A byte code limited to 0 through 255; the setter stores any such value without checks.
        /// </summary>
        private byte _Accept_Message_From_Type;
        [Column("Accept_Message_From_Type")]
        public byte Accept_Message_From_Type
        {
            get { return _Accept_Message_From_Type; }
            set { _Accept_Message_From_Type = value; MarkColumnModified("Accept_Message_From_Type"); }
        }

        /// <summary>
        /// The four Suppress flags are independent booleans that start false. A column is marked
        /// only when its setter is called.
        /// </summary>
        private bool _Suppress_Notification_SMS;
        [Column("Suppress_Notification_SMS")]
        public bool Suppress_Notification_SMS
        {
            get { return _Suppress_Notification_SMS; }
            set { _Suppress_Notification_SMS = value; MarkColumnModified("Suppress_Notification_SMS"); }
        }

        private bool _Suppress_Notification_MWI;
        [Column("Suppress_Notification_MWI")]
        public bool Suppress_Notification_MWI
        {
            get { return _Suppress_Notification_MWI; }
            set { _Suppress_Notification_MWI = value; MarkColumnModified("Suppress_Notification_MWI"); }
        }

        private bool _Suppress_Notification_IMN;
        [Column("Suppress_Notification_IMN")]
        public bool Suppress_Notification_IMN
        {
            get { return _Suppress_Notification_IMN; }
            set { _Suppress_Notification_IMN = value; MarkColumnModified("Suppress_Notification_IMN"); }
        }

        private bool _Suppress_Auto_Message_Forwarding;
        [Column("Suppress_Auto_Message_Forwarding")]
        public bool Suppress_Auto_Message_Forwarding
        {
            get { return _Suppress_Auto_Message_Forwarding; }
            set { _Suppress_Auto_Message_Forwarding = value; MarkColumnModified("Suppress_Auto_Message_Forwarding"); }
        }
    }
}
