/*
 * Holds one row of the BuildingCableService table: names and types for a building, terminal and
 * connection, a path range from Start_Path to End_Path, a binding post range, and the three keys
 * BuildingGUID, ConnectionGUID and TerminalGUID. As in the other display records, each setter
 * writes its field and then reports the column name to MarkColumnModified, with no validation. No
 * primary key attribute is declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BuildingCableService")]
    [ExplicitColumns]
    [DisplayModel]
    public class BuildingCableService : CairsDBRecord<BuildingCableService>
    {
        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Directory_Building_Name;
        [Column("Directory_Building_Name")]
        public string Directory_Building_Name
        {
            get { return _Directory_Building_Name; }
            set { _Directory_Building_Name = value; MarkColumnModified("Directory_Building_Name"); }
        }

        private string _Building_Type;
        [Column("Building_Type")]
        public string Building_Type
        {
            get { return _Building_Type; }
            set { _Building_Type = value; MarkColumnModified("Building_Type"); }
        }

        private string _Terminal_Name;
        [Column("Terminal_Name")]
        public string Terminal_Name
        {
            get { return _Terminal_Name; }
            set { _Terminal_Name = value; MarkColumnModified("Terminal_Name"); }
        }

        /// <summary>
        /// Terminal_ID is a string column separate from the TerminalGUID key; setting one does not
        /// change the other.
        /// </summary>
        private string _Terminal_ID;
        [Column("Terminal_ID")]
        public string Terminal_ID
        {
            get { return _Terminal_ID; }
            set { _Terminal_ID = value; MarkColumnModified("Terminal_ID"); }
        }

        private string _Terminal_Type;
        [Column("Terminal_Type")]
        public string Terminal_Type
        {
            get { return _Terminal_Type; }
            set { _Terminal_Type = value; MarkColumnModified("Terminal_Type"); }
        }

        private string _Connection_Name;
        [Column("Connection_Name")]
        public string Connection_Name
        {
            get { return _Connection_Name; }
            set { _Connection_Name = value; MarkColumnModified("Connection_Name"); }
        }

        /// <summary>
        /// Start_Path and End_Path are set independently, and nothing here keeps Start_Path at or
        /// below End_Path, so a range such as 10 to 5 is stored as given; either end may be null.
        /// </summary>
        private int? _Start_Path;
        [Column("Start_Path")]
        public int? Start_Path
        {
            get { return _Start_Path; }
            set { _Start_Path = value; MarkColumnModified("Start_Path"); }
        }

        private int? _End_Path;
        [Column("End_Path")]
        public int? End_Path
        {
            get { return _End_Path; }
            set { _End_Path = value; MarkColumnModified("End_Path"); }
        }

        /// <summary>
        /// Stored as text rather than bool, so the setter accepts any string, including null.
        /// </summary>
        private string _Continuous;
        [Column("Continuous")]
        public string Continuous
        {
            get { return _Continuous; }
            set { _Continuous = value; MarkColumnModified("Continuous"); }
        }

        /// <summary>
        /// First_Binding_Post and Last_Binding_Post form a second range with the same rules as the
        /// path range: nullable, unchecked, and with no ordering enforced.
        /// </summary>
        private int? _First_Binding_Post;
        [Column("First_Binding_Post")]
        public int? First_Binding_Post
        {
            get { return _First_Binding_Post; }
            set { _First_Binding_Post = value; MarkColumnModified("First_Binding_Post"); }
        }

        private int? _Last_Binding_Post;
        [Column("Last_Binding_Post")]
        public int? Last_Binding_Post
        {
            get { return _Last_Binding_Post; }
            set { _Last_Binding_Post = value; MarkColumnModified("Last_Binding_Post"); }
        }

        private string _Connection_Type;
        [Column("Connection_Type")]
        public string Connection_Type
        {
            get { return _Connection_Type; }
            set { _Connection_Type = value; MarkColumnModified("Connection_Type"); }
        }

        /// <summary>
        /// All three keys here are plain Guid, whereas BuildingAssignmentList declares BuildingGUID
        /// and TerminalGUID as Guid?, so values cannot be passed between the two without handling
        /// null.
        /// </summary>
        private System.Guid _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private System.Guid _ConnectionGUID;
        [Column("ConnectionGUID")]
        public System.Guid ConnectionGUID
        {
            get { return _ConnectionGUID; }
            set { _ConnectionGUID = value; MarkColumnModified("ConnectionGUID"); }
        }

        private System.Guid _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }
    }
}
