/*
 * Maps a row of the CiscoHoldMOHAudioSource table: a key, the SwitchGUID it belongs to and an
 * audio-source string. Each value is stored by a setter that also reports its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoHoldMOHAudioSource")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoHoldMOHAudioSource : CairsDBRecord<CiscoHoldMOHAudioSource>
    {
        public CiscoHoldMOHAudioSource()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // Runs on every assignment, including the constructor's. It does not compare against
            // the old value, so re-setting the same GUID still marks it.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Hold_MOH_Audio_Source;
        [Column("Hold_MOH_Audio_Source")]
        public string Hold_MOH_Audio_Source
        {
            get { return _Hold_MOH_Audio_Source; }
            set { _Hold_MOH_Audio_Source = value; MarkColumnModified("Hold_MOH_Audio_Source"); }
        }
    }
}
