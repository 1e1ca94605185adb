/*
 * Represents one row of ConnectivityImportDetailList. Each row combines circuit, segment,
 * directory number and port with the assigned site and building, floor, room and jack. It also
 * carries the cross-site, building, terminal and connection details, plus path number, position,
 * usage text and import status. The class adds no logic of its own: each of its twenty-one
 * properties reads a private field and, on set, writes the field, then calls MarkColumnModified
 * with the column name. Its columns match ConnectivityImportRawDetail except for that class's
 * three Connectivity_Misc columns.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// CairsDBRecord receives this class as its type argument. Its MarkColumnModified is the only
    /// inherited member these properties use.
    /// </summary>
    [Serializable]
    [TableName("ConnectivityImportDetailList")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityImportDetailList : CairsDBRecord<ConnectivityImportDetailList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _CrossConnectGUID;
        /// <summary>
        /// GUID and CrossConnectGUID are Guid rather than Guid?, so neither can hold null. Every
        /// other value-type column in this class is nullable.
        /// </summary>
        [Column("CrossConnectGUID")]
        public System.Guid CrossConnectGUID
        {
            get { return _CrossConnectGUID; }
            set { _CrossConnectGUID = value; MarkColumnModified("CrossConnectGUID"); }
        }

        private string _Circuit_Name;
        [Column("Circuit_Name")]
        public string Circuit_Name
        {
            get { return _Circuit_Name; }
            // Circuit_Name, like every string property here, accepts null. The setter marks the
            // column whether or not the value changed.
            set { _Circuit_Name = value; MarkColumnModified("Circuit_Name"); }
        }

        private short? _Segment_Number;
        /// <summary>
        /// Range -32768 to 32767, or null. An int from another record needs an explicit cast before
        /// it can be stored here.
        /// </summary>
        [Column("Segment_Number")]
        public short? Segment_Number
        {
            get { return _Segment_Number; }
            set { _Segment_Number = value; MarkColumnModified("Segment_Number"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        private string _Assigned_Site;
        [Column("Assigned_Site")]
        public string Assigned_Site
        {
            get { return _Assigned_Site; }
            // Assigned_Site and Assigned_Building are separate columns from Cross_Site and
            // Building_Name further down, and setting one pair does not change the other.
            set { _Assigned_Site = value; MarkColumnModified("Assigned_Site"); }
        }

        private string _Assigned_Building;
        [Column("Assigned_Building")]
        public string Assigned_Building
        {
            get { return _Assigned_Building; }
            set { _Assigned_Building = value; MarkColumnModified("Assigned_Building"); }
        }

        private string _Floor;
        [Column("Floor")]
        public string Floor
        {
            get { return _Floor; }
            set { _Floor = value; MarkColumnModified("Floor"); }
        }

        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }

        private string _Jack;
        [Column("Jack")]
        public string Jack
        {
            get { return _Jack; }
            set { _Jack = value; MarkColumnModified("Jack"); }
        }

        private string _Cross_Site;
        [Column("Cross_Site")]
        public string Cross_Site
        {
            get { return _Cross_Site; }
            set { _Cross_Site = value; MarkColumnModified("Cross_Site"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Terminal_Name;
        [Column("Terminal_Name")]
        public string Terminal_Name
        {
            get { return _Terminal_Name; }
            set { _Terminal_Name = value; MarkColumnModified("Terminal_Name"); }
        }

        private int? _Terminal_Position;
        /// <summary>
        /// An int? here but a non-nullable short in ConnectivityListView. Moving a value there
        /// needs a cast, and a null must be replaced, because that property cannot hold null.
        /// </summary>
        [Column("Terminal_Position")]
        public int? Terminal_Position
        {
            get { return _Terminal_Position; }
            set { _Terminal_Position = value; MarkColumnModified("Terminal_Position"); }
        }

        private string _Connection_Name;
        [Column("Connection_Name")]
        public string Connection_Name
        {
            get { return _Connection_Name; }
            set { _Connection_Name = value; MarkColumnModified("Connection_Name"); }
        }

        private int? _Path_Number;
        [Column("Path_Number")]
        public int? Path_Number
        {
            get { return _Path_Number; }
            set { _Path_Number = value; MarkColumnModified("Path_Number"); }
        }

        private int? _Path_Position;
        [Column("Path_Position")]
        public int? Path_Position
        {
            get { return _Path_Position; }
            set { _Path_Position = value; MarkColumnModified("Path_Position"); }
        }

        private string _Path_Usage;
        /// <summary>
        /// Usage arrives as text here, whereas ConnectivityImportDetail carries PathUsageGUID
        /// instead.
        /// </summary>
        [Column("Path_Usage")]
        public string Path_Usage
        {
            get { return _Path_Usage; }
            set { _Path_Usage = value; MarkColumnModified("Path_Usage"); }
        }

        private byte? _Import_Status;
        /// <summary>
        /// The setter does no validation, so any byte value or null is accepted and marked as
        /// modified.
        /// </summary>
        [Column("Import_Status")]
        public byte? Import_Status
        {
            get { return _Import_Status; }
            set { _Import_Status = value; MarkColumnModified("Import_Status"); }
        }

        private string _Import_Notes;
        [Column("Import_Notes")]
        public string Import_Notes
        {
            get { return _Import_Notes; }
            set { _Import_Notes = value; MarkColumnModified("Import_Notes"); }
        }
    }
}
