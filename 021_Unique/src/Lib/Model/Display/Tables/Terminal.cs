/*
 * Maps one Terminal row: its building, an optional sort value and terminal type, floor and room,
 * geographic coordinates, seventeen misc text columns and notes. Its primary key is the pair
 * BuildingGUID and Terminal_Name, not GUID, and there is no constructor, so both key parts come
 * from the caller. Each setter stores the value and calls MarkColumnModified with its column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Terminal")]
    [PrimaryKey("BuildingGUID,Terminal_Name", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Terminal : CairsDBRecord<Terminal>
    {
        /// <summary>
        /// GUID is not part of the key here and no constructor sets it, so a new instance carries
        /// Guid.Empty until assigned.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// First part of the composite key; left unset, the row is keyed under Guid.Empty.
        /// </summary>
        private System.Guid _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        /// <summary>
        /// Sort is nullable, so a terminal with no sort value reads null rather than 0.
        /// </summary>
        private int? _Sort;
        [Column("Sort")]
        public int? Sort
        {
            get { return _Sort; }
            set { _Sort = value; MarkColumnModified("Sort"); }
        }

        /// <summary>
        /// Second key part; the setter neither trims nor checks it, so a value with trailing spaces
        /// is a different string and a different key to this class.
        /// </summary>
        private string _Terminal_Name;
        [Column("Terminal_Name")]
        public string Terminal_Name
        {
            get { return _Terminal_Name; }
            set { _Terminal_Name = value; MarkColumnModified("Terminal_Name"); }
        }

        /// <summary>
        /// Terminal_ID is separate from both GUID and the key, and no uniqueness rule applies to it
        /// here.
        /// </summary>
        private string _Terminal_ID;
        [Column("Terminal_ID")]
        public string Terminal_ID
        {
            get { return _Terminal_ID; }
            set { _Terminal_ID = value; MarkColumnModified("Terminal_ID"); }
        }

        /// <summary>
        /// TerminalTypeGUID is nullable, so a terminal with no type reads null instead of
        /// Guid.Empty.
        /// </summary>
        private System.Guid? _TerminalTypeGUID;
        [Column("TerminalTypeGUID")]
        public System.Guid? TerminalTypeGUID
        {
            get { return _TerminalTypeGUID; }
            set { _TerminalTypeGUID = value; MarkColumnModified("TerminalTypeGUID"); }
        }

        private string _Terminal_Description;
        [Column("Terminal_Description")]
        public string Terminal_Description
        {
            get { return _Terminal_Description; }
            set { _Terminal_Description = value; MarkColumnModified("Terminal_Description"); }
        }

        /// <summary>
        /// Floor and Room are text, so no numeric floor or room is assumed or checked.
        /// </summary>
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

        /// <summary>
        /// Latitude, Longitude and Elevation are nullable doubles where null means no value, unlike
        /// 0.0; the setters do no range check, so a latitude of 100 is accepted.
        /// </summary>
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

        /// <summary>
        /// The misc columns are numbered text slots; each property name, Column string and
        /// MarkColumnModified string must carry the same number.
        /// </summary>
        private string _Terminal_Misc_1;
        [Column("Terminal_Misc_1")]
        public string Terminal_Misc_1
        {
            get { return _Terminal_Misc_1; }
            set { _Terminal_Misc_1 = value; MarkColumnModified("Terminal_Misc_1"); }
        }

        private string _Terminal_Misc_2;
        [Column("Terminal_Misc_2")]
        public string Terminal_Misc_2
        {
            get { return _Terminal_Misc_2; }
            set { _Terminal_Misc_2 = value; MarkColumnModified("Terminal_Misc_2"); }
        }

        private string _Terminal_Misc_3;
        [Column("Terminal_Misc_3")]
        public string Terminal_Misc_3
        {
            get { return _Terminal_Misc_3; }
            set { _Terminal_Misc_3 = value; MarkColumnModified("Terminal_Misc_3"); }
        }

        private string _Terminal_Misc_4;
        [Column("Terminal_Misc_4")]
        public string Terminal_Misc_4
        {
            get { return _Terminal_Misc_4; }
            set { _Terminal_Misc_4 = value; MarkColumnModified("Terminal_Misc_4"); }
        }

        private string _Terminal_Misc_5;
        [Column("Terminal_Misc_5")]
        public string Terminal_Misc_5
        {
            get { return _Terminal_Misc_5; }
            set { _Terminal_Misc_5 = value; MarkColumnModified("Terminal_Misc_5"); }
        }

        private string _Terminal_Misc_6;
        [Column("Terminal_Misc_6")]
        public string Terminal_Misc_6
        {
            get { return _Terminal_Misc_6; }
            set { _Terminal_Misc_6 = value; MarkColumnModified("Terminal_Misc_6"); }
        }

        private string _Terminal_Misc_7;
        [Column("Terminal_Misc_7")]
        public string Terminal_Misc_7
        {
            get { return _Terminal_Misc_7; }
            set { _Terminal_Misc_7 = value; MarkColumnModified("Terminal_Misc_7"); }
        }

        private string _Terminal_Misc_8;
        [Column("Terminal_Misc_8")]
        public string Terminal_Misc_8
        {
            get { return _Terminal_Misc_8; }
            set { _Terminal_Misc_8 = value; MarkColumnModified("Terminal_Misc_8"); }
        }

        private string _Terminal_Misc_9;
        [Column("Terminal_Misc_9")]
        public string Terminal_Misc_9
        {
            get { return _Terminal_Misc_9; }
            set { _Terminal_Misc_9 = value; MarkColumnModified("Terminal_Misc_9"); }
        }

        private string _Terminal_Misc_10;
        [Column("Terminal_Misc_10")]
        public string Terminal_Misc_10
        {
            get { return _Terminal_Misc_10; }
            set { _Terminal_Misc_10 = value; MarkColumnModified("Terminal_Misc_10"); }
        }

        private string _Terminal_Misc_11;
        [Column("Terminal_Misc_11")]
        public string Terminal_Misc_11
        {
            get { return _Terminal_Misc_11; }
            set { _Terminal_Misc_11 = value; MarkColumnModified("Terminal_Misc_11"); }
        }

        private string _Terminal_Misc_12;
        [Column("Terminal_Misc_12")]
        public string Terminal_Misc_12
        {
            get { return _Terminal_Misc_12; }
            set { _Terminal_Misc_12 = value; MarkColumnModified("Terminal_Misc_12"); }
        }

        private string _Terminal_Misc_13;
        [Column("Terminal_Misc_13")]
        public string Terminal_Misc_13
        {
            get { return _Terminal_Misc_13; }
            set { _Terminal_Misc_13 = value; MarkColumnModified("Terminal_Misc_13"); }
        }

        private string _Terminal_Misc_14;
        [Column("Terminal_Misc_14")]
        public string Terminal_Misc_14
        {
            get { return _Terminal_Misc_14; }
            set { _Terminal_Misc_14 = value; MarkColumnModified("Terminal_Misc_14"); }
        }

        private string _Terminal_Misc_15;
        [Column("Terminal_Misc_15")]
        public string Terminal_Misc_15
        {
            get { return _Terminal_Misc_15; }
            set { _Terminal_Misc_15 = value; MarkColumnModified("Terminal_Misc_15"); }
        }

        private string _Terminal_Misc_16;
        [Column("Terminal_Misc_16")]
        public string Terminal_Misc_16
        {
            get { return _Terminal_Misc_16; }
            set { _Terminal_Misc_16 = value; MarkColumnModified("Terminal_Misc_16"); }
        }

        private string _Terminal_Misc_17;
        [Column("Terminal_Misc_17")]
        public string Terminal_Misc_17
        {
            get { return _Terminal_Misc_17; }
            set { _Terminal_Misc_17 = value; MarkColumnModified("Terminal_Misc_17"); }
        }

        /// <summary>
        /// Notes is the last mapped column; because of ExplicitColumns, any new property needs its
        /// own Column attribute to be read or written.
        /// </summary>
        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }
    }
}
