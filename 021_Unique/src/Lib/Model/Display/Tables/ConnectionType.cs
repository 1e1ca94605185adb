/*
 * Maps a row of the ConnectionType table, keyed by its Connection_Type text rather than its GUID;
 * each setter records its column, so Save on a record read from the database updates only the
 * columns set since, while a new record is inserted whole.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConnectionType")]
    [PrimaryKey("Connection_Type", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionType : CairsDBRecord<ConnectionType>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// The primary key: Update and Delete find the row by this value, and with AutoIncrement
        /// off the database does not supply it, so it must be set before Save inserts a new record.
        /// </summary>
        private string _Connection_Type;
        [Column("Connection_Type")]
        public string Connection_Type
        {
            get { return _Connection_Type; }
            set { _Connection_Type = value; MarkColumnModified("Connection_Type"); }
        }

        private bool _Multiple_Channel;
        [Column("Multiple_Channel")]
        public bool Multiple_Channel
        {
            get { return _Multiple_Channel; }
            set { _Multiple_Channel = value; MarkColumnModified("Multiple_Channel"); }
        }

        private System.Guid? _NetworkDevicePortTypeGUID;
        [Column("NetworkDevicePortTypeGUID")]
        public System.Guid? NetworkDevicePortTypeGUID
        {
            get { return _NetworkDevicePortTypeGUID; }
            set { _NetworkDevicePortTypeGUID = value; MarkColumnModified("NetworkDevicePortTypeGUID"); }
        }
    }
}
