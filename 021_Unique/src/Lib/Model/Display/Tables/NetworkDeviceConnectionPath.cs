/*
 * Maps one NetworkDeviceConnectionPath row, which ties a connection Guid and a path Guid together
 * at a numbered position. The constructor creates the row's own Guid through the setter, and each
 * setter marks its column with MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("NetworkDeviceConnectionPath")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class NetworkDeviceConnectionPath : CairsDBRecord<NetworkDeviceConnectionPath>
    {
        public NetworkDeviceConnectionPath()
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

        private System.Guid _NetworkDeviceConnectionGUID;
        [Column("NetworkDeviceConnectionGUID")]
        public System.Guid NetworkDeviceConnectionGUID
        {
            get { return _NetworkDeviceConnectionGUID; }
            set { _NetworkDeviceConnectionGUID = value; MarkColumnModified("NetworkDeviceConnectionGUID"); }
        }

        /// <summary>
        /// Connection_Sequence is a plain int with no uniqueness or ordering check here; for
        /// example, two rows for one connection could both hold 1 unless callers assign 1, 2, 3 in
        /// turn.
        /// </summary>
        private int _Connection_Sequence;
        [Column("Connection_Sequence")]
        public int Connection_Sequence
        {
            get { return _Connection_Sequence; }
            set { _Connection_Sequence = value; MarkColumnModified("Connection_Sequence"); }
        }

        private System.Guid _ConnectionPathGUID;
        [Column("ConnectionPathGUID")]
        public System.Guid ConnectionPathGUID
        {
            get { return _ConnectionPathGUID; }
            set { _ConnectionPathGUID = value; MarkColumnModified("ConnectionPathGUID"); }
        }
    }
}
