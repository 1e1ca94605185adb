/*
 * Maps a row of the CiscoLocation table, pairing a location name with the SwitchGUID it belongs
 * to. The constructor supplies the GUID key, which is not auto-incremented.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoLocation")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoLocation : CairsDBRecord<CiscoLocation>
    {
        public CiscoLocation()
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
            // Guid is a value type, so SwitchGUID cannot be null and holds default(Guid) until
            // set. The setter marks the column on every call.
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Location;
        [Column("Location")]
        public string Location
        {
            get { return _Location; }
            set { _Location = value; MarkColumnModified("Location"); }
        }
    }
}
