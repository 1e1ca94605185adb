/*
 * Maps one row of ConnectivityReportView. A row holds identifying GUIDs; display strings for site,
 * building, terminal, connection, floor, room and jack; terminal and path positions; three misc
 * strings; and Previous_ and Next_ groups that repeat the site, building, terminal, connection and
 * path fields. Each setter stores its value and then passes the Column name to MarkColumnModified,
 * and with ExplicitColumns only properties that carry Column are mapped. No constructor or
 * PrimaryKey attribute is declared, so value-type columns start at their defaults (Guid.Empty, 0)
 * and strings start at null until assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConnectivityReportView")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityReportView : CairsDBRecord<ConnectivityReportView>
    {
        /// <summary>
        /// Non-nullable Guid: a record created in code holds Guid.Empty here until the property is
        /// set.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// BuildingGUID is non-nullable, but ConnectionGUID, SetGUID and CircuitGUID below are
        /// Guid?, so a row always has a building value but may lack the others.
        /// </summary>
        private System.Guid _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private System.Guid? _ConnectionGUID;
        [Column("ConnectionGUID")]
        public System.Guid? ConnectionGUID
        {
            get { return _ConnectionGUID; }
            set { _ConnectionGUID = value; MarkColumnModified("ConnectionGUID"); }
        }

        /// <summary>
        /// Strings are reference types with no default text, so an unset or NULL column gives null
        /// rather than an empty string, and display code reading it has to handle null.
        /// </summary>
        private string _Circuit_Name;
        [Column("Circuit_Name")]
        public string Circuit_Name
        {
            get { return _Circuit_Name; }
            set { _Circuit_Name = value; MarkColumnModified("Circuit_Name"); }
        }

        /// <summary>
        /// Nullable short: a NULL segment stays null and is never turned into 0.
        /// </summary>
        private short? _Segment_Number;
        [Column("Segment_Number")]
        public short? Segment_Number
        {
            get { return _Segment_Number; }
            set { _Segment_Number = value; MarkColumnModified("Segment_Number"); }
        }

        /// <summary>
        /// Held as a string rather than a number, so any leading zeros or separators in the stored
        /// value are kept exactly as read.
        /// </summary>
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

        private System.Guid? _SetGUID;
        [Column("SetGUID")]
        public System.Guid? SetGUID
        {
            get { return _SetGUID; }
            set { _SetGUID = value; MarkColumnModified("SetGUID"); }
        }

        private System.Guid? _CircuitGUID;
        [Column("CircuitGUID")]
        public System.Guid? CircuitGUID
        {
            get { return _CircuitGUID; }
            set { _CircuitGUID = value; MarkColumnModified("CircuitGUID"); }
        }

        /// <summary>
        /// Non-nullable, unlike Path_Position further down, so every row carries a terminal
        /// position, and it is 0 when never assigned.
        /// </summary>
        private short _Terminal_Position;
        [Column("Terminal_Position")]
        public short Terminal_Position
        {
            get { return _Terminal_Position; }
            set { _Terminal_Position = value; MarkColumnModified("Terminal_Position"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Building;
        [Column("Building")]
        public string Building
        {
            get { return _Building; }
            set { _Building = value; MarkColumnModified("Building"); }
        }

        private string _Terminal;
        [Column("Terminal")]
        public string Terminal
        {
            get { return _Terminal; }
            set { _Terminal = value; MarkColumnModified("Terminal"); }
        }

        private string _Connection;
        [Column("Connection")]
        public string Connection
        {
            get { return _Connection; }
            set { _Connection = value; MarkColumnModified("Connection"); }
        }

        /// <summary>
        /// A non-nullable byte, so it cannot hold NULL and only accepts 0..255; an unset record
        /// reads as 0.
        /// </summary>
        private byte _DedicatedPlant;
        [Column("DedicatedPlant")]
        public byte DedicatedPlant
        {
            get { return _DedicatedPlant; }
            set { _DedicatedPlant = value; MarkColumnModified("DedicatedPlant"); }
        }

        /// <summary>
        /// Path is int? while Path_Position is short?, so the two have different ranges, and either
        /// one may be null without the other.
        /// </summary>
        private int? _Path;
        [Column("Path")]
        public int? Path
        {
            get { return _Path; }
            set { _Path = value; MarkColumnModified("Path"); }
        }

        private short? _Path_Position;
        [Column("Path_Position")]
        public short? Path_Position
        {
            get { return _Path_Position; }
            set { _Path_Position = value; MarkColumnModified("Path_Position"); }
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

        /// <summary>
        /// The three misc columns are plain strings, each set and marked separately, and each may
        /// be null.
        /// </summary>
        private string _Connectivity_Misc_1;
        [Column("Connectivity_Misc_1")]
        public string Connectivity_Misc_1
        {
            get { return _Connectivity_Misc_1; }
            set { _Connectivity_Misc_1 = value; MarkColumnModified("Connectivity_Misc_1"); }
        }

        private string _Connectivity_Misc_2;
        [Column("Connectivity_Misc_2")]
        public string Connectivity_Misc_2
        {
            get { return _Connectivity_Misc_2; }
            set { _Connectivity_Misc_2 = value; MarkColumnModified("Connectivity_Misc_2"); }
        }

        private string _Connectivity_Misc_3;
        [Column("Connectivity_Misc_3")]
        public string Connectivity_Misc_3
        {
            get { return _Connectivity_Misc_3; }
            set { _Connectivity_Misc_3 = value; MarkColumnModified("Connectivity_Misc_3"); }
        }

        /// <summary>
        /// The Previous_ group repeats Site, Building, Terminal and Connection as strings plus Path
        /// as int?, with each field set on its own, so a partly filled group is possible.
        /// </summary>
        private string _Previous_Site;
        [Column("Previous_Site")]
        public string Previous_Site
        {
            get { return _Previous_Site; }
            set { _Previous_Site = value; MarkColumnModified("Previous_Site"); }
        }

        private string _Previous_Building;
        [Column("Previous_Building")]
        public string Previous_Building
        {
            get { return _Previous_Building; }
            set { _Previous_Building = value; MarkColumnModified("Previous_Building"); }
        }

        private string _Previous_Terminal;
        [Column("Previous_Terminal")]
        public string Previous_Terminal
        {
            get { return _Previous_Terminal; }
            set { _Previous_Terminal = value; MarkColumnModified("Previous_Terminal"); }
        }

        private string _Previous_Connection;
        [Column("Previous_Connection")]
        public string Previous_Connection
        {
            get { return _Previous_Connection; }
            set { _Previous_Connection = value; MarkColumnModified("Previous_Connection"); }
        }

        /// <summary>
        /// Same type as Path, int?, so a null Previous_Path is different from a path value of 0.
        /// </summary>
        private int? _Previous_Path;
        [Column("Previous_Path")]
        public int? Previous_Path
        {
            get { return _Previous_Path; }
            set { _Previous_Path = value; MarkColumnModified("Previous_Path"); }
        }

        /// <summary>
        /// The Next_ group follows the same shape and types as the Previous_ group, field for
        /// field.
        /// </summary>
        private string _Next_Site;
        [Column("Next_Site")]
        public string Next_Site
        {
            get { return _Next_Site; }
            set { _Next_Site = value; MarkColumnModified("Next_Site"); }
        }

        private string _Next_Building;
        [Column("Next_Building")]
        public string Next_Building
        {
            get { return _Next_Building; }
            set { _Next_Building = value; MarkColumnModified("Next_Building"); }
        }

        private string _Next_Terminal;
        [Column("Next_Terminal")]
        public string Next_Terminal
        {
            get { return _Next_Terminal; }
            set { _Next_Terminal = value; MarkColumnModified("Next_Terminal"); }
        }

        private string _Next_Connection;
        [Column("Next_Connection")]
        public string Next_Connection
        {
            get { return _Next_Connection; }
            set { _Next_Connection = value; MarkColumnModified("Next_Connection"); }
        }

        /// <summary>
        /// Last mapped column; like Previous_Path it is int?, so null here means the column had no
        /// value.
        /// </summary>
        private int? _Next_Path;
        [Column("Next_Path")]
        public int? Next_Path
        {
            get { return _Next_Path; }
            set { _Next_Path = value; MarkColumnModified("Next_Path"); }
        }
    }
}
