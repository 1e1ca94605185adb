/*
 * Maps one row of SecurityMonitor. Each row records a user by User_Guid, with computer name, IP
 * address, names and login time, plus heartbeat times, a log-out flag, a message to the user and a
 * System string. The constructor gives each new row its own GUID key, and every setter stores the
 * value and then reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SecurityMonitor")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SecurityMonitor : CairsDBRecord<SecurityMonitor>
    {
        /// <summary>
        /// The key is not generated by the database, so each new instance gets a fresh GUID here.
        /// </summary>
        public SecurityMonitor()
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

        private System.Guid _User_Guid;
        [Column("User_Guid")]
        public System.Guid User_Guid
        {
            get { return _User_Guid; }
            set { _User_Guid = value; MarkColumnModified("User_Guid"); }
        }

        private string _Computer_Name;
        [Column("Computer_Name")]
        public string Computer_Name
        {
            get { return _Computer_Name; }
            set { _Computer_Name = value; MarkColumnModified("Computer_Name"); }
        }

        private string _IP_Address;
        [Column("IP_Address")]
        public string IP_Address
        {
            get { return _IP_Address; }
            set { _IP_Address = value; MarkColumnModified("IP_Address"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private System.DateTime _Log_In_Time;
        [Column("Log_In_Time")]
        public System.DateTime Log_In_Time
        {
            get { return _Log_In_Time; }
            set { _Log_In_Time = value; MarkColumnModified("Log_In_Time"); }
        }

        /// <summary>
        /// Heartbeat and HeartbeatVerification are nullable, so a row may exist with no heartbeat
        /// recorded yet, while Log_In_Time always holds a value.
        /// </summary>
        private System.DateTime? _Heartbeat;
        [Column("Heartbeat")]
        public System.DateTime? Heartbeat
        {
            get { return _Heartbeat; }
            set { _Heartbeat = value; MarkColumnModified("Heartbeat"); }
        }

        private System.DateTime? _HeartbeatVerification;
        [Column("HeartbeatVerification")]
        public System.DateTime? HeartbeatVerification
        {
            get { return _HeartbeatVerification; }
            set { _HeartbeatVerification = value; MarkColumnModified("HeartbeatVerification"); }
        }

        /// <summary>
        /// Log_User_Out is bool?, so null is a third state beside true and false that readers must
        /// handle.
        /// </summary>
        private bool? _Log_User_Out;
        [Column("Log_User_Out")]
        public bool? Log_User_Out
        {
            get { return _Log_User_Out; }
            set { _Log_User_Out = value; MarkColumnModified("Log_User_Out"); }
        }

        private string _Message_To_User;
        [Column("Message_To_User")]
        public string Message_To_User
        {
            get { return _Message_To_User; }
            set { _Message_To_User = value; MarkColumnModified("Message_To_User"); }
        }

        /// <summary>
        /// Inside this class, the simple name System in an expression binds to this string property
        /// before the namespace. Expressions here must therefore write Guid or global::System.Guid
        /// rather than System.Guid; type positions such as the field declarations above are not
        /// affected.
        /// </summary>
        private string _System;
        [Column("System")]
        public string System
        {
            get { return _System; }
            set { _System = value; MarkColumnModified("System"); }
        }
    }
}
