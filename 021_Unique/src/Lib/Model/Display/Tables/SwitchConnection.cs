/*
 * Holds one row of SwitchConnection, describing how one switch, referenced by SwitchGUID, is
 * reached. It covers the computer name and instance number, a byte connection type, a user name
 * with a binary Access_Code, IP address and port, and serial line settings. It also holds priority
 * and usage flags, an optional passthrough device key, and security protocol and SSH method codes.
 * The constructor generates the GUID key, and every setter stores the value and then reports its
 * column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchConnection")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchConnection : CairsDBRecord<SwitchConnection>
    {
        /// <summary>
        /// The key is made here because AutoIncrement is off. ConnectionKeyGUID and SwitchGUID are
        /// left for the caller to assign.
        /// </summary>
        public SwitchConnection()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid _ConnectionKeyGUID;
        [Column("ConnectionKeyGUID")]
        public System.Guid ConnectionKeyGUID
        {
            get { return _ConnectionKeyGUID; }
            set { _ConnectionKeyGUID = value; MarkColumnModified("ConnectionKeyGUID"); }
        }

        private string _Switch_Computer_Name;
        [Column("Switch_Computer_Name")]
        public string Switch_Computer_Name
        {
            get { return _Switch_Computer_Name; }
            set { _Switch_Computer_Name = value; MarkColumnModified("Switch_Computer_Name"); }
        }

        /// <summary>
        /// Switch_Instance_Number is optional and may be null.
        /// </summary>
        private int? _Switch_Instance_Number;
        [Column("Switch_Instance_Number")]
        public int? Switch_Instance_Number
        {
            get { return _Switch_Instance_Number; }
            set { _Switch_Instance_Number = value; MarkColumnModified("Switch_Instance_Number"); }
        }

        /// <summary>
        /// Connection_Type is a required byte code. This class attaches no meaning to its values.
        /// </summary>
        private byte _Connection_Type;
        [Column("Connection_Type")]
        public byte Connection_Type
        {
            get { return _Connection_Type; }
            set { _Connection_Type = value; MarkColumnModified("Connection_Type"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        /// <summary>
        /// The setter stores the array reference as given. Changing bytes inside the array
        /// afterwards does not call MarkColumnModified, so only assigning a new array reports the
        /// column.
        /// </summary>
        private byte[] _Access_Code;
        [Column("Access_Code")]
        public byte[] Access_Code
        {
            get { return _Access_Code; }
            set { _Access_Code = value; MarkColumnModified("Access_Code"); }
        }

        private string _IP_Address;
        [Column("IP_Address")]
        public string IP_Address
        {
            get { return _IP_Address; }
            set { _IP_Address = value; MarkColumnModified("IP_Address"); }
        }

        /// <summary>
        /// IP_Port is text, so a value such as "23" is kept as a string, and nothing here checks
        /// that it is numeric.
        /// </summary>
        private string _IP_Port;
        [Column("IP_Port")]
        public string IP_Port
        {
            get { return _IP_Port; }
            set { _IP_Port = value; MarkColumnModified("IP_Port"); }
        }

        /// <summary>
        /// Comm_Port is a nullable byte, so it can only hold port numbers from 0 to 255, or null
        /// when the connection is not serial.
        /// </summary>
        private byte? _Comm_Port;
        [Column("Comm_Port")]
        public byte? Comm_Port
        {
            get { return _Comm_Port; }
            set { _Comm_Port = value; MarkColumnModified("Comm_Port"); }
        }

        /// <summary>
        /// Data_Bits, Parity and Stop_Bits are stored as strings, while Baud_Rate is a nullable
        /// int.
        /// </summary>
        private string _Data_Bits;
        [Column("Data_Bits")]
        public string Data_Bits
        {
            get { return _Data_Bits; }
            set { _Data_Bits = value; MarkColumnModified("Data_Bits"); }
        }

        private string _Parity;
        [Column("Parity")]
        public string Parity
        {
            get { return _Parity; }
            set { _Parity = value; MarkColumnModified("Parity"); }
        }

        private string _Stop_Bits;
        [Column("Stop_Bits")]
        public string Stop_Bits
        {
            get { return _Stop_Bits; }
            set { _Stop_Bits = value; MarkColumnModified("Stop_Bits"); }
        }

        private int? _Baud_Rate;
        [Column("Baud_Rate")]
        public int? Baud_Rate
        {
            get { return _Baud_Rate; }
            set { _Baud_Rate = value; MarkColumnModified("Baud_Rate"); }
        }

        /// <summary>
        /// Use_RTS and Use_XOn_XOff are non-nullable, so they read false on a new object. The flags
        /// further down are nullable and can also be null.
        /// </summary>
        private bool _Use_RTS;
        [Column("Use_RTS")]
        public bool Use_RTS
        {
            get { return _Use_RTS; }
            set { _Use_RTS = value; MarkColumnModified("Use_RTS"); }
        }

        private bool _Use_XOn_XOff;
        [Column("Use_XOn_XOff")]
        public bool Use_XOn_XOff
        {
            get { return _Use_XOn_XOff; }
            set { _Use_XOn_XOff = value; MarkColumnModified("Use_XOn_XOff"); }
        }

        /// <summary>
        /// Connection_Priority is an optional integer with no range enforced in this class.
        /// </summary>
        private int? _Connection_Priority;
        [Column("Connection_Priority")]
        public int? Connection_Priority
        {
            get { return _Connection_Priority; }
            set { _Connection_Priority = value; MarkColumnModified("Connection_Priority"); }
        }

        private bool? _Dedicated_SMA;
        [Column("Dedicated_SMA")]
        public bool? Dedicated_SMA
        {
            get { return _Dedicated_SMA; }
            set { _Dedicated_SMA = value; MarkColumnModified("Dedicated_SMA"); }
        }

        /// <summary>
        /// In_Use has three states: true, false and null. Callers must handle null explicitly.
        /// </summary>
        private bool? _In_Use;
        [Column("In_Use")]
        public bool? In_Use
        {
            get { return _In_Use; }
            set { _In_Use = value; MarkColumnModified("In_Use"); }
        }

        private string _Client_IP_or_Host_Name;
        [Column("Client_IP_or_Host_Name")]
        public string Client_IP_or_Host_Name
        {
            get { return _Client_IP_or_Host_Name; }
            set { _Client_IP_or_Host_Name = value; MarkColumnModified("Client_IP_or_Host_Name"); }
        }

        /// <summary>
        /// PassthroughDeviceGUID is an optional key, null when no passthrough device is set.
        /// </summary>
        private System.Guid? _PassthroughDeviceGUID;
        [Column("PassthroughDeviceGUID")]
        public System.Guid? PassthroughDeviceGUID
        {
            get { return _PassthroughDeviceGUID; }
            set { _PassthroughDeviceGUID = value; MarkColumnModified("PassthroughDeviceGUID"); }
        }

        /// <summary>
        /// Security_Protocol_Type and SSH_Authentication_Method are nullable byte codes, so null is
        /// distinct from 0 for each of them.
        /// </summary>
        private byte? _Security_Protocol_Type;
        [Column("Security_Protocol_Type")]
        public byte? Security_Protocol_Type
        {
            get { return _Security_Protocol_Type; }
            set { _Security_Protocol_Type = value; MarkColumnModified("Security_Protocol_Type"); }
        }

        private byte? _SSH_Authentication_Method;
        [Column("SSH_Authentication_Method")]
        public byte? SSH_Authentication_Method
        {
            get { return _SSH_Authentication_Method; }
            set { _SSH_Authentication_Method = value; MarkColumnModified("SSH_Authentication_Method"); }
        }

        /// <summary>
        /// Folder_Path_from_CES is a path kept as plain text, with no validation in this class.
        /// </summary>
        private string _Folder_Path_from_CES;
        [Column("Folder_Path_from_CES")]
        public string Folder_Path_from_CES
        {
            get { return _Folder_Path_from_CES; }
            set { _Folder_Path_from_CES = value; MarkColumnModified("Folder_Path_from_CES"); }
        }
    }
}
