/*
 * Maps a CiscoPacketCaptureMode row: a GUID key that the constructor generates because the key is
 * not auto-incremented, a non-nullable SwitchGUID that every row carries, and the
 * Packet_Capture_Mode text.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoPacketCaptureMode")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoPacketCaptureMode : CairsDBRecord<CiscoPacketCaptureMode>
    {
        public CiscoPacketCaptureMode()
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

        private string _Packet_Capture_Mode;
        [Column("Packet_Capture_Mode")]
        public string Packet_Capture_Mode
        {
            get { return _Packet_Capture_Mode; }
            // The setter marks the column even when the new value equals the old one, because it
            // makes no comparison before calling MarkColumnModified.
            set { _Packet_Capture_Mode = value; MarkColumnModified("Packet_Capture_Mode"); }
        }
    }
}
