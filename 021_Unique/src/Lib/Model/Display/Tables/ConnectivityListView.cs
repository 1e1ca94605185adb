/*
 * Maps one row of ConnectivityListView. A row places a connection's cross site, building,
 * terminal, connection and path next to two sets of binding-post, frame, row, block and pin
 * values, the second set under an In_ prefix, along with floor, room, jack and misc columns. Each
 * setter writes its backing field and calls MarkColumnModified with the column name, with no logic
 * spanning properties. Unlike the import classes, positions here are short rather than int.
 * Besides GUID, the non-nullable value columns are Terminal_Position, BuildingGUID and
 * DedicatedPlant.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Inherits from CairsDBRecord with its own type as the argument, and all twenty-nine
    /// properties use that base's MarkColumnModified.
    /// </summary>
    [Serializable]
    [TableName("ConnectivityListView")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityListView : CairsDBRecord<ConnectivityListView>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // MarkColumnModified runs on every assignment, here and below, even if the value is
            // the same as before.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid? _AssignmentGUID;
        /// <summary>
        /// Nullable, so null means the row has no assignment value. ConnectivityMainWithPort has an
        /// AssignmentGUID column of the same name and type.
        /// </summary>
        [Column("AssignmentGUID")]
        public System.Guid? AssignmentGUID
        {
            get { return _AssignmentGUID; }
            set { _AssignmentGUID = value; MarkColumnModified("AssignmentGUID"); }
        }

        private string _Cross_Site;
        [Column("Cross_Site")]
        public string Cross_Site
        {
            get { return _Cross_Site; }
            set { _Cross_Site = value; MarkColumnModified("Cross_Site"); }
        }

        private string _Building;
        /// <summary>
        /// Building, Terminal and Connection drop the _Name suffix that the import classes use for
        /// the same kinds of value, so column strings cannot be copied between those classes.
        /// </summary>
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

        private int? _Path;
        /// <summary>
        /// Path is int?, matching Path_Number in other classes, while the two positions below are
        /// 16-bit.
        /// </summary>
        [Column("Path")]
        public int? Path
        {
            get { return _Path; }
            set { _Path = value; MarkColumnModified("Path"); }
        }

        private System.Guid? _PathUsageGUID;
        [Column("PathUsageGUID")]
        public System.Guid? PathUsageGUID
        {
            get { return _PathUsageGUID; }
            set { _PathUsageGUID = value; MarkColumnModified("PathUsageGUID"); }
        }

        private short _Terminal_Position;
        /// <summary>
        /// A non-nullable short, so NULL cannot be represented and the range is -32768 to 32767.
        /// Values from the int? Terminal_Position of the import classes need a null check and an
        /// explicit cast; for example, (short)40000 gives -25536 in an unchecked context.
        /// </summary>
        [Column("Terminal_Position")]
        public short Terminal_Position
        {
            get { return _Terminal_Position; }
            set { _Terminal_Position = value; MarkColumnModified("Terminal_Position"); }
        }

        private short? _Path_Position;
        [Column("Path_Position")]
        public short? Path_Position
        {
            get { return _Path_Position; }
            set { _Path_Position = value; MarkColumnModified("Path_Position"); }
        }

        private int? _Binding_Post;
        /// <summary>
        /// Binding_Post is int?, while Row, Block and Pin are short?. The In_ columns below repeat
        /// these types one for one.
        /// </summary>
        [Column("Binding_Post")]
        public int? Binding_Post
        {
            get { return _Binding_Post; }
            set { _Binding_Post = value; MarkColumnModified("Binding_Post"); }
        }

        private string _Frame;
        [Column("Frame")]
        public string Frame
        {
            get { return _Frame; }
            set { _Frame = value; MarkColumnModified("Frame"); }
        }

        private short? _Row;
        [Column("Row")]
        public short? Row
        {
            get { return _Row; }
            set { _Row = value; MarkColumnModified("Row"); }
        }

        private short? _Block;
        [Column("Block")]
        public short? Block
        {
            get { return _Block; }
            set { _Block = value; MarkColumnModified("Block"); }
        }

        private short? _Pin;
        [Column("Pin")]
        public short? Pin
        {
            get { return _Pin; }
            set { _Pin = value; MarkColumnModified("Pin"); }
        }

        private int? _In_Binding_Post;
        /// <summary>
        /// First of the In_ set, which mirrors Binding_Post through Pin column for column, with the
        /// same nullability.
        /// </summary>
        [Column("In_Binding_Post")]
        public int? In_Binding_Post
        {
            get { return _In_Binding_Post; }
            set { _In_Binding_Post = value; MarkColumnModified("In_Binding_Post"); }
        }

        private string _In_Frame;
        [Column("In_Frame")]
        public string In_Frame
        {
            get { return _In_Frame; }
            set { _In_Frame = value; MarkColumnModified("In_Frame"); }
        }

        private short? _In_Row;
        [Column("In_Row")]
        public short? In_Row
        {
            get { return _In_Row; }
            set { _In_Row = value; MarkColumnModified("In_Row"); }
        }

        private short? _In_Block;
        [Column("In_Block")]
        public short? In_Block
        {
            get { return _In_Block; }
            set { _In_Block = value; MarkColumnModified("In_Block"); }
        }

        private short? _In_Pin;
        [Column("In_Pin")]
        public short? In_Pin
        {
            get { return _In_Pin; }
            set { _In_Pin = value; MarkColumnModified("In_Pin"); }
        }

        private System.Guid _BuildingGUID;
        /// <summary>
        /// BuildingGUID is non-nullable, while the ConnectionGUID below is nullable.
        /// </summary>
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

        private byte _DedicatedPlant;
        /// <summary>
        /// A non-nullable byte, so each row carries a value from 0 to 255. ConnectivityMainWithPort
        /// has a byte column spelled Dedicated_Plant, with an underscore.
        /// </summary>
        [Column("DedicatedPlant")]
        public byte DedicatedPlant
        {
            get { return _DedicatedPlant; }
            set { _DedicatedPlant = value; MarkColumnModified("DedicatedPlant"); }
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

        private string _Connectivity_Misc_1;
        /// <summary>
        /// The three Connectivity_Misc columns are plain strings with no length or content checks
        /// in their setters.
        /// </summary>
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
    }
}
