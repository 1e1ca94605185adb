/*
 * Maps one row of the BuildingAssignmentList table onto a class with one property per column, each
 * bound to its column by a [Column] attribute. Every setter writes the backing field first and
 * then passes the column's name to MarkColumnModified from the CairsDBRecord base, so the base can
 * see which columns were assigned. No setter compares or validates the value, so assigning the
 * same value again still marks the column. The class declares no primary key attribute and no
 * constructor, so a new instance starts with every field at its type's default.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// [ExplicitColumns] together with a [Column] on every property ties each property to a named
    /// column, so a new property needs its own [Column] attribute and its own MarkColumnModified
    /// call to behave like the rest.
    /// </summary>
    [Serializable]
    [TableName("BuildingAssignmentList")]
    [ExplicitColumns]
    [DisplayModel]
    public class BuildingAssignmentList : CairsDBRecord<BuildingAssignmentList>
    {
        /// <summary>
        /// Nullable, so a row with no assignment key can be held as null; ConnectionGUID and
        /// PathGUID further down are plain Guid and cannot hold null.
        /// </summary>
        private System.Guid? _AssignmentGUID;
        [Column("AssignmentGUID")]
        public System.Guid? AssignmentGUID
        {
            get { return _AssignmentGUID; }
            // The text passed to MarkColumnModified is exactly the [Column] name; renaming one
            // without the other would make the setter mark a name that no property maps to.
            set { _AssignmentGUID = value; MarkColumnModified("AssignmentGUID"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        private string _Item_Type;
        [Column("Item_Type")]
        public string Item_Type
        {
            get { return _Item_Type; }
            set { _Item_Type = value; MarkColumnModified("Item_Type"); }
        }

        private string _Port;
        [Column("Port")]
        public string Port
        {
            get { return _Port; }
            set { _Port = value; MarkColumnModified("Port"); }
        }

        /// <summary>
        /// Non-nullable, unlike AssignmentGUID, BuildingGUID, TerminalGUID and FrameGUID, so
        /// callers cannot test this key for null.
        /// </summary>
        private System.Guid _ConnectionGUID;
        [Column("ConnectionGUID")]
        public System.Guid ConnectionGUID
        {
            get { return _ConnectionGUID; }
            set { _ConnectionGUID = value; MarkColumnModified("ConnectionGUID"); }
        }

        private string _Connection_Name;
        [Column("Connection_Name")]
        public string Connection_Name
        {
            get { return _Connection_Name; }
            set { _Connection_Name = value; MarkColumnModified("Connection_Name"); }
        }

        private System.Guid _PathGUID;
        [Column("PathGUID")]
        public System.Guid PathGUID
        {
            get { return _PathGUID; }
            set { _PathGUID = value; MarkColumnModified("PathGUID"); }
        }

        /// <summary>
        /// A plain int, so a new instance holds 0 here until the setter runs or a row is loaded.
        /// </summary>
        private int _Path_Number;
        [Column("Path_Number")]
        public int Path_Number
        {
            get { return _Path_Number; }
            set { _Path_Number = value; MarkColumnModified("Path_Number"); }
        }

        private string _Status;
        [Column("Status")]
        public string Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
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

        private string _Terminal_Name;
        [Column("Terminal_Name")]
        public string Terminal_Name
        {
            get { return _Terminal_Name; }
            set { _Terminal_Name = value; MarkColumnModified("Terminal_Name"); }
        }

        /// <summary>
        /// Binding_Post is int?, while Row_Number, Block_Number and Pin_Number below are short?,
        /// limited to -32768 through 32767.
        /// </summary>
        private int? _Binding_Post;
        [Column("Binding_Post")]
        public int? Binding_Post
        {
            get { return _Binding_Post; }
            set { _Binding_Post = value; MarkColumnModified("Binding_Post"); }
        }

        private System.Guid? _FrameGUID;
        [Column("FrameGUID")]
        public System.Guid? FrameGUID
        {
            get { return _FrameGUID; }
            set { _FrameGUID = value; MarkColumnModified("FrameGUID"); }
        }

        /// <summary>
        /// An int value has no implicit conversion to short?, so it needs a cast; for example,
        /// 40000 is outside the short range.
        /// </summary>
        private short? _Row_Number;
        [Column("Row_Number")]
        public short? Row_Number
        {
            get { return _Row_Number; }
            set { _Row_Number = value; MarkColumnModified("Row_Number"); }
        }

        private short? _Block_Number;
        [Column("Block_Number")]
        public short? Block_Number
        {
            get { return _Block_Number; }
            set { _Block_Number = value; MarkColumnModified("Block_Number"); }
        }

        private short? _Pin_Number;
        [Column("Pin_Number")]
        public short? Pin_Number
        {
            get { return _Pin_Number; }
            set { _Pin_Number = value; MarkColumnModified("Pin_Number"); }
        }

        /// <summary>
        /// Floor, Room and Jack are free text with no length or format check in the setters.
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

        private string _Jack;
        [Column("Jack")]
        public string Jack
        {
            get { return _Jack; }
            set { _Jack = value; MarkColumnModified("Jack"); }
        }

        /// <summary>
        /// The three Connectivity_Misc columns follow the same pattern; each is a string that
        /// accepts null.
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
    }
}
