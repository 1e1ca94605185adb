/*
 * Maps a row of the CiscoGeolocation table, holding a geolocation string tied to a SwitchGUID,
 * with each setter reporting its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoGeolocation")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoGeolocation : CairsDBRecord<CiscoGeolocation>
    {
        public CiscoGeolocation()
        {
            // GUID is the key and is not auto-incremented, so each new instance draws a fresh
            // random value through the setter, which marks the column.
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

        private string _GeoLocation;
        [Column("GeoLocation")]
        public string GeoLocation
        {
            get { return _GeoLocation; }
            set { _GeoLocation = value; MarkColumnModified("GeoLocation"); }
        }
    }
}
