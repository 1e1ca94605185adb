/*
 * Maps a CrossConnect row, which places a connection at a building along with an optional
 * assignment, dedicated port, location text, coordinates and free-form connectivity fields. Three
 * Guid columns carry ForeignKey record properties, pointing at Assignment, Building and
 * PortDetail. CrossImportDetail points back here through its CrossConnectGUID. Every setter stores
 * the value and then passes its exact column name to MarkColumnModified, and the constructor does
 * the same for a fresh GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [TableName("CrossConnect")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    [Serializable]
    public class CrossConnect : CairsDBRecord<CrossConnect>
    {
        #region Constructor

        public CrossConnect()
        {
            this.GUID = Guid.NewGuid();
        }

        #endregion Constructor



        #region Database Columns

        private Guid _GUID;
        [Column]
        public Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Nullable, so a cross connect can be stored with no assignment. BuildingGUID below is not
        /// nullable and holds Guid.Empty until set.
        /// </summary>
        private Guid? _AssignmentGUID;
        [Column]
        public Guid? AssignmentGUID
        {
            get { return _AssignmentGUID; }
            set { _AssignmentGUID = value; MarkColumnModified("AssignmentGUID"); }
        }

        private Guid _BuildingGUID;
        [Column]
        public Guid BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        /// <summary>
        /// Alternate_Location, Floor and Room are free strings with no length or format check here,
        /// and they start null.
        /// </summary>
        private string _Alternate_Location;
        [Column]
        public string Alternate_Location
        {
            get { return _Alternate_Location; }
            set { _Alternate_Location = value; MarkColumnModified("Alternate_Location"); }
        }

        private string _Floor;
        [Column]
        public string Floor
        {
            get { return _Floor; }
            set { _Floor = value; MarkColumnModified("Floor"); }
        }

        private string _Room;
        [Column]
        public string Room
        {
            get { return this._Room; }
            set { this._Room = value; MarkColumnModified("Room"); }
        }

        /// <summary>
        /// Stored as a byte rather than a bool, with no range check, so any value from 0 to 255 is
        /// accepted. New instances hold 0.
        /// </summary>
        private byte _Dedicated_Plant;
        [Column]
        public byte Dedicated_Plant
        {
            get { return _Dedicated_Plant; }
            set { _Dedicated_Plant = value; MarkColumnModified("Dedicated_Plant"); }
        }

        /// <summary>
        /// Nullable, matching the optional DedicatedPortRecord below. Nothing here ties it to the
        /// Dedicated_Plant byte.
        /// </summary>
        private Guid? _DedicatedPortGUID;
        [Column]
        public Guid? DedicatedPortGUID
        {
            get { return _DedicatedPortGUID; }
            set { _DedicatedPortGUID = value; MarkColumnModified("DedicatedPortGUID"); }
        }

        /// <summary>
        /// Latitude, Longitude and Elevation are nullable doubles that stay null until set. No
        /// range check is made, so any double is stored as given.
        /// </summary>
        private double? _Latitude;
        [Column]
        public double? Latitude
        {
            get { return _Latitude; }
            set { _Latitude = value; MarkColumnModified("Latitude"); }
        }

        private double? _Longitude;
        [Column]
        public double? Longitude
        {
            get { return _Longitude; }
            set { _Longitude = value; MarkColumnModified("Longitude"); }
        }

        private double? _Elevation;
        [Column]
        public double? Elevation
        {
            get { return _Elevation; }
            set { _Elevation = value; MarkColumnModified("Elevation"); }
        }

        /// <summary>
        /// The three Connectivity_Misc strings are stored exactly as given, and this class applies
        /// no meaning to them.
        /// </summary>
        private string _Connectivity_Misc_1;
        [Column]
        public string Connectivity_Misc_1
        {
            get { return _Connectivity_Misc_1; }
            set { _Connectivity_Misc_1 = value; MarkColumnModified("Connectivity_Misc_1"); }
        }

        private string _Connectivity_Misc_2;
        [Column]
        public string Connectivity_Misc_2
        {
            get { return _Connectivity_Misc_2; }
            set { _Connectivity_Misc_2 = value; MarkColumnModified("Connectivity_Misc_2"); }
        }

        private string _Connectivity_Misc_3;
        [Column]
        public string Connectivity_Misc_3
        {
            get { return _Connectivity_Misc_3; }
            set { _Connectivity_Misc_3 = value; MarkColumnModified("Connectivity_Misc_3"); }
        }

        /// <summary>
        /// Another byte flag like Dedicated_Plant: it is 0 on a new instance, and any byte value is
        /// accepted.
        /// </summary>
        private byte _Include_In_911;
        [Column]
        public byte Include_In_911
        {
            get { return _Include_In_911; }
            set { _Include_In_911 = value; MarkColumnModified("Include_In_911"); }
        }

        #endregion Database Columns

        #region Foreign Records

        [ForeignKey(SourceColumn = "AssignmentGUID", TargetTable = "Assignment", TargetColumn = "GUID")]
        [Ignore]
        public Assignment AssignmentRecord { get; set; }

        [ForeignKey(SourceColumn = "BuildingGUID", TargetTable = "Building", TargetColumn = "GUID")]
        [Ignore]
        public Building BuildingRecord { get; set; }

        [ForeignKey(SourceColumn = "DedicatedPortGUID", TargetTable = "PortDetail", TargetColumn = "GUID")]
        [Ignore]
        public PortDetail DedicatedPortRecord { get; set; }

        #endregion Foreign Records

    }
}
