/*
 * Maps the AliFileTransfer table to a record keyed on GUID. It ties a 911 interface id and a
 * passthrough device id to timeout, push mode and port settings, a server address, and the outcome
 * of the last push. The constructor assigns a fresh GUID through its property, and each setter
 * stores its field and then marks its column by name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AliFileTransfer")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AliFileTransfer : CairsDBRecord<AliFileTransfer>
    {
        public AliFileTransfer()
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
        /// Both linked ids are non-nullable Guids, so every row must carry them, and nothing here
        /// checks that they refer to existing rows.
        /// </summary>
        private System.Guid _Interface911GUID;
        [Column("Interface911GUID")]
        public System.Guid Interface911GUID
        {
            get { return _Interface911GUID; }
            set { _Interface911GUID = value; MarkColumnModified("Interface911GUID"); }
        }

        private System.Guid _PassthroughDeviceGUID;
        [Column("PassthroughDeviceGUID")]
        public System.Guid PassthroughDeviceGUID
        {
            get { return _PassthroughDeviceGUID; }
            set { _PassthroughDeviceGUID = value; MarkColumnModified("PassthroughDeviceGUID"); }
        }

        /// <summary>
        /// A plain int with no range check, so zero or negative values are stored as given and a
        /// new instance starts at 0.
        /// </summary>
        private int _Connection_Timeout_ms;
        [Column("Connection_Timeout_ms")]
        public int Connection_Timeout_ms
        {
            get { return _Connection_Timeout_ms; }
            set { _Connection_Timeout_ms = value; MarkColumnModified("Connection_Timeout_ms"); }
        }

        private byte _Push_Mode;
        [Column("Push_Mode")]
        public byte Push_Mode
        {
            get { return _Push_Mode; }
            set { _Push_Mode = value; MarkColumnModified("Push_Mode"); }
        }

        /// <summary>
        /// Push_Port is nullable, so a NULL port reads back as null. The setter does not check the
        /// 0 to 65535 port range.
        /// </summary>
        private int? _Push_Port;
        [Column("Push_Port")]
        public int? Push_Port
        {
            get { return _Push_Port; }
            set { _Push_Port = value; MarkColumnModified("Push_Port"); }
        }

        /// <summary>
        /// The address is kept as a string and is not parsed or validated when set.
        /// </summary>
        private string _E911_Server_IP_Address;
        [Column("E911_Server_IP_Address")]
        public string E911_Server_IP_Address
        {
            get { return _E911_Server_IP_Address; }
            set { _E911_Server_IP_Address = value; MarkColumnModified("E911_Server_IP_Address"); }
        }

        private System.DateTime? _Last_Push_Date_Time;
        [Column("Last_Push_Date_Time")]
        public System.DateTime? Last_Push_Date_Time
        {
            get { return _Last_Push_Date_Time; }
            set { _Last_Push_Date_Time = value; MarkColumnModified("Last_Push_Date_Time"); }
        }

        /// <summary>
        /// The last-push time, count and status are all nullable, so each may read back as null
        /// independently of the others.
        /// </summary>
        private int? _Last_Push_Record_Count;
        [Column("Last_Push_Record_Count")]
        public int? Last_Push_Record_Count
        {
            get { return _Last_Push_Record_Count; }
            set { _Last_Push_Record_Count = value; MarkColumnModified("Last_Push_Record_Count"); }
        }

        private string _Last_Push_Status;
        [Column("Last_Push_Status")]
        public string Last_Push_Status
        {
            get { return _Last_Push_Status; }
            set { _Last_Push_Status = value; MarkColumnModified("Last_Push_Status"); }
        }

        /// <summary>
        /// A nullable bool has three states: true, false and null. A caller must map null to true
        /// or false before using it in a condition.
        /// </summary>
        private bool? _Enable_Email_Notifications;
        [Column("Enable_Email_Notifications")]
        public bool? Enable_Email_Notifications
        {
            get { return _Enable_Email_Notifications; }
            set { _Enable_Email_Notifications = value; MarkColumnModified("Enable_Email_Notifications"); }
        }
    }
}
