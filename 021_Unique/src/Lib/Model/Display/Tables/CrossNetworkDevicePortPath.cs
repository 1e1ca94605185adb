/*
 * Maps one row of CrossNetworkDevicePortPath, which places a connection path at a numbered
 * sequence under a CrossNetworkDevicePort. GUID is a code-assigned key, so the constructor creates
 * one, and each setter stores its value and then reports the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CrossNetworkDevicePortPath")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CrossNetworkDevicePortPath : CairsDBRecord<CrossNetworkDevicePortPath>
    {
        public CrossNetworkDevicePortPath()
        {
            // Assigned through the setter so the key column is marked when the object is created.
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
        /// Non-nullable int, so it defaults to 0; two rows under the same port can hold the same
        /// number because no check is made here.
        /// </summary>
        private int _Cross_Path_Sequence;
        [Column("Cross_Path_Sequence")]
        public int Cross_Path_Sequence
        {
            get { return _Cross_Path_Sequence; }
            set { _Cross_Path_Sequence = value; MarkColumnModified("Cross_Path_Sequence"); }
        }

        /// <summary>
        /// Refers to a CrossNetworkDevicePort by its GUID; both reference GUIDs are non-nullable
        /// and default to Guid.Empty.
        /// </summary>
        private System.Guid _CrossNetworkDevicePortGUID;
        [Column("CrossNetworkDevicePortGUID")]
        public System.Guid CrossNetworkDevicePortGUID
        {
            get { return _CrossNetworkDevicePortGUID; }
            set { _CrossNetworkDevicePortGUID = value; MarkColumnModified("CrossNetworkDevicePortGUID"); }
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
