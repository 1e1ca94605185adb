/*
 * Holds one row of the BulkImportProjectFacilitiesSettings table. Most columns are byte-valued
 * settings, with a few optional GUIDs, integers and separator strings. It has the same record
 * shape as the circuit default class. The constructor assigns a fresh GUID through its setter, and
 * each setter stores the value and then calls MarkColumnModified with the column name. Only GUID
 * is set at construction. The byte columns hold 0 and the nullable ones hold null until a caller
 * assigns them.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The table name ends in "Settings" while the class name does not. The TableName string, not
    /// the class name, decides which table is read and written.
    /// </summary>
    [Serializable]
    [TableName("BulkImportProjectFacilitiesSettings")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BulkImportProjectFacilitiesSetting : CairsDBRecord<BulkImportProjectFacilitiesSetting>
    {
        public BulkImportProjectFacilitiesSetting()
        {
            // Assigns the key through the setter, so the new record's GUID is reported to
            // MarkColumnModified straight away.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _BulkImportProjectGUID;
        [Column("BulkImportProjectGUID")]
        public System.Guid BulkImportProjectGUID
        {
            get { return _BulkImportProjectGUID; }
            set { _BulkImportProjectGUID = value; MarkColumnModified("BulkImportProjectGUID"); }
        }

        /// <summary>
        /// This and the other _Action and Cross_Direction columns are non-nullable bytes limited to
        /// 0 through 255. The setter stores any byte without checking it against a set of allowed
        /// options, so what each number means is left to the code that reads them.
        /// </summary>
        private byte _Connectivity_Import_Option;
        [Column("Connectivity_Import_Option")]
        public byte Connectivity_Import_Option
        {
            get { return _Connectivity_Import_Option; }
            set { _Connectivity_Import_Option = value; MarkColumnModified("Connectivity_Import_Option"); }
        }

        private byte _Cross_Direction;
        [Column("Cross_Direction")]
        public byte Cross_Direction
        {
            get { return _Cross_Direction; }
            set { _Cross_Direction = value; MarkColumnModified("Cross_Direction"); }
        }

        private byte _Missing_Terminal_Path_Assoc_Action;
        [Column("Missing_Terminal_Path_Assoc_Action")]
        public byte Missing_Terminal_Path_Assoc_Action
        {
            get { return _Missing_Terminal_Path_Assoc_Action; }
            set { _Missing_Terminal_Path_Assoc_Action = value; MarkColumnModified("Missing_Terminal_Path_Assoc_Action"); }
        }

        private byte _Assigned_Connection_Path_Action;
        [Column("Assigned_Connection_Path_Action")]
        public byte Assigned_Connection_Path_Action
        {
            get { return _Assigned_Connection_Path_Action; }
            set { _Assigned_Connection_Path_Action = value; MarkColumnModified("Assigned_Connection_Path_Action"); }
        }

        private byte _Missing_Building_Action;
        [Column("Missing_Building_Action")]
        public byte Missing_Building_Action
        {
            get { return _Missing_Building_Action; }
            set { _Missing_Building_Action = value; MarkColumnModified("Missing_Building_Action"); }
        }

        /// <summary>
        /// Nullable, so this column, like DefaultConnectionTypeGUID, can be left null. The byte
        /// columns always hold a number.
        /// </summary>
        private System.Guid? _DefaultBuildingTypeGUID;
        [Column("DefaultBuildingTypeGUID")]
        public System.Guid? DefaultBuildingTypeGUID
        {
            get { return _DefaultBuildingTypeGUID; }
            set { _DefaultBuildingTypeGUID = value; MarkColumnModified("DefaultBuildingTypeGUID"); }
        }

        private byte _Missing_Terminal_Action;
        [Column("Missing_Terminal_Action")]
        public byte Missing_Terminal_Action
        {
            get { return _Missing_Terminal_Action; }
            set { _Missing_Terminal_Action = value; MarkColumnModified("Missing_Terminal_Action"); }
        }

        /// <summary>
        /// Set independently of Missing_Terminal_Action, with no check linking the two. Null and
        /// empty text are both accepted.
        /// </summary>
        private string _Default_Terminal_Name;
        [Column("Default_Terminal_Name")]
        public string Default_Terminal_Name
        {
            get { return _Default_Terminal_Name; }
            set { _Default_Terminal_Name = value; MarkColumnModified("Default_Terminal_Name"); }
        }

        private byte _Missing_Connection_Group_Action;
        [Column("Missing_Connection_Group_Action")]
        public byte Missing_Connection_Group_Action
        {
            get { return _Missing_Connection_Group_Action; }
            set { _Missing_Connection_Group_Action = value; MarkColumnModified("Missing_Connection_Group_Action"); }
        }

        private System.Guid? _DefaultConnectionTypeGUID;
        [Column("DefaultConnectionTypeGUID")]
        public System.Guid? DefaultConnectionTypeGUID
        {
            get { return _DefaultConnectionTypeGUID; }
            set { _DefaultConnectionTypeGUID = value; MarkColumnModified("DefaultConnectionTypeGUID"); }
        }

        /// <summary>
        /// The start and end path numbers are separate nullable ints. Nothing here requires both to
        /// be set together or the start to be no greater than the end, so a reader has to handle
        /// either one being null.
        /// </summary>
        private int? _Default_Start_Path_Number;
        [Column("Default_Start_Path_Number")]
        public int? Default_Start_Path_Number
        {
            get { return _Default_Start_Path_Number; }
            set { _Default_Start_Path_Number = value; MarkColumnModified("Default_Start_Path_Number"); }
        }

        private int? _Default_End_Path_Number;
        [Column("Default_End_Path_Number")]
        public int? Default_End_Path_Number
        {
            get { return _Default_End_Path_Number; }
            set { _Default_End_Path_Number = value; MarkColumnModified("Default_End_Path_Number"); }
        }

        private byte _Missing_Connection_Path_Action;
        [Column("Missing_Connection_Path_Action")]
        public byte Missing_Connection_Path_Action
        {
            get { return _Missing_Connection_Path_Action; }
            set { _Missing_Connection_Path_Action = value; MarkColumnModified("Missing_Connection_Path_Action"); }
        }

        /// <summary>
        /// Group_Separator and Path_Separator are strings, not chars. A separator may therefore be
        /// several characters long, empty or null, and the setters accept all of these.
        /// </summary>
        private string _Group_Separator;
        [Column("Group_Separator")]
        public string Group_Separator
        {
            get { return _Group_Separator; }
            set { _Group_Separator = value; MarkColumnModified("Group_Separator"); }
        }

        private string _Path_Separator;
        [Column("Path_Separator")]
        public string Path_Separator
        {
            get { return _Path_Separator; }
            set { _Path_Separator = value; MarkColumnModified("Path_Separator"); }
        }
    }
}
