/*
 * Maps rows read from SwitchConnectionView. Each row pairs a switch GUID and a connection key GUID
 * with the connection's computer name, type, user name and address. No PrimaryKey attribute is
 * declared, so unlike the keyed tables, nothing here names the column that identifies a row. Every
 * setter stores the field and then passes the exact column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchConnectionView")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchConnectionList : CairsDBRecord<SwitchConnectionList>
    {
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
        /// Connection_Type is a raw byte, and no mapping of its values to named types appears here.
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

        private string _IP_Address;
        [Column("IP_Address")]
        public string IP_Address
        {
            get { return _IP_Address; }
            set { _IP_Address = value; MarkColumnModified("IP_Address"); }
        }

        /// <summary>
        /// IP_Port is held as a string, not a number, so any numeric range check is left to the
        /// code that reads it.
        /// </summary>
        private string _IP_Port;
        [Column("IP_Port")]
        public string IP_Port
        {
            get { return _IP_Port; }
            set { _IP_Port = value; MarkColumnModified("IP_Port"); }
        }
    }
}
