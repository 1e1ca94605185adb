/*
 * Maps a RecordLocking row that ties a user GUID and a display or table name to an Open_Time, a
 * MAC address, a computer name and an optional security monitor GUID. The constructor issues a
 * random GUID key because the key is not auto-incremented. Each setter reports its column through
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("RecordLocking")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class RecordLocking : CairsDBRecord<RecordLocking>
    {
        public RecordLocking()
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

        private string _Display_or_Table_Name;
        [Column("Display_or_Table_Name")]
        public string Display_or_Table_Name
        {
            get { return _Display_or_Table_Name; }
            set { _Display_or_Table_Name = value; MarkColumnModified("Display_or_Table_Name"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// Open_Time is non-nullable, so an instance that never sets it holds DateTime.MinValue;
        /// this class does not fill in the current time.
        /// </summary>
        private System.DateTime _Open_Time;
        [Column("Open_Time")]
        public System.DateTime Open_Time
        {
            get { return _Open_Time; }
            set { _Open_Time = value; MarkColumnModified("Open_Time"); }
        }

        /// <summary>
        /// The MAC address is held as a plain string, and no format is enforced here.
        /// </summary>
        private string _MAC_Address;
        [Column("MAC_Address")]
        public string MAC_Address
        {
            get { return _MAC_Address; }
            set { _MAC_Address = value; MarkColumnModified("MAC_Address"); }
        }

        private string _Computer_Name;
        [Column("Computer_Name")]
        public string Computer_Name
        {
            get { return _Computer_Name; }
            set { _Computer_Name = value; MarkColumnModified("Computer_Name"); }
        }

        /// <summary>
        /// This is the only nullable column in the class, so null leaves a row with no security
        /// monitor GUID.
        /// </summary>
        private System.Guid? _SecurityMonitorGUID;
        [Column("SecurityMonitorGUID")]
        public System.Guid? SecurityMonitorGUID
        {
            get { return _SecurityMonitorGUID; }
            set { _SecurityMonitorGUID = value; MarkColumnModified("SecurityMonitorGUID"); }
        }
    }
}
