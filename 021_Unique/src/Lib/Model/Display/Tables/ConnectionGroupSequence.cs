/*
 * Maps one row of the ConnectionGroupSequence table to an object. The constructor creates its GUID
 * key, so a new record has a key before it is saved. Each setter stores the value and then passes
 * the column name to MarkColumnModified, so every assignment is reported to the base record,
 * including the constructor's. The run reference and the position in the run are required value
 * types; site, building, terminal and coordinates are nullable.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// PrimaryKey names GUID with AutoIncrement off, so the key comes from the constructor and not
    /// from the database. ExplicitColumns limits mapping to properties that carry a Column
    /// attribute.
    /// </summary>
    [Serializable]
    [TableName("ConnectionGroupSequence")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionGroupSequence : CairsDBRecord<ConnectionGroupSequence>
    {
        public ConnectionGroupSequence()
        {
            // The assignment goes through the property rather than the field, so GUID is marked
            // modified from the moment the instance exists.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _ConnectionGroupTerminalRunGUID;
        [Column("ConnectionGroupTerminalRunGUID")]
        public System.Guid ConnectionGroupTerminalRunGUID
        {
            get { return _ConnectionGroupTerminalRunGUID; }
            set { _ConnectionGroupTerminalRunGUID = value; MarkColumnModified("ConnectionGroupTerminalRunGUID"); }
        }

        /// <summary>
        /// Sequence_in_Run is a non-nullable int, so an instance that never sets it holds 0.
        /// </summary>
        private int _Sequence_in_Run;
        [Column("Sequence_in_Run")]
        public int Sequence_in_Run
        {
            get { return _Sequence_in_Run; }
            set { _Sequence_in_Run = value; MarkColumnModified("Sequence_in_Run"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private System.Guid? _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid? TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }

        private double? _Latitude;
        [Column("Latitude")]
        public double? Latitude
        {
            get { return _Latitude; }
            set { _Latitude = value; MarkColumnModified("Latitude"); }
        }

        private double? _Longitude;
        [Column("Longitude")]
        public double? Longitude
        {
            get { return _Longitude; }
            set { _Longitude = value; MarkColumnModified("Longitude"); }
        }

        private double? _Elevation;
        [Column("Elevation")]
        public double? Elevation
        {
            get { return _Elevation; }
            set { _Elevation = value; MarkColumnModified("Elevation"); }
        }
    }
}
