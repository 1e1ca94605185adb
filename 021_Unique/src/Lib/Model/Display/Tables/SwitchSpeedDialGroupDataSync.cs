/*
 * Maps one row of SwitchSpeedDialGroupDataSync, a record tied to a sync project by SyncProjectGUID
 * that holds speed dial group and member values in pairs: each plain column sits beside a column
 * of the same name with a _CAIRS suffix. The pairs cover the group GUID, the range ends, the
 * member GUID, the position, the number and the name, so one row can hold two values for each
 * field side by side. Processing_State, Record_State and Status sit beside them. The constructor
 * generates the GUID key, and every setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSpeedDialGroupDataSync")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSpeedDialGroupDataSync : CairsDBRecord<SwitchSpeedDialGroupDataSync>
    {
        /// <summary>
        /// Each new object gets its own random GUID through the setter, so GUID is the first column
        /// reported as modified.
        /// </summary>
        public SwitchSpeedDialGroupDataSync()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SyncProjectGUID;
        [Column("SyncProjectGUID")]
        public System.Guid SyncProjectGUID
        {
            get { return _SyncProjectGUID; }
            set { _SyncProjectGUID = value; MarkColumnModified("SyncProjectGUID"); }
        }

        /// <summary>
        /// Processing_State and Record_State are non-null bytes that start at 0, and this class
        /// does not define what each number means.
        /// </summary>
        private byte _Processing_State;
        [Column("Processing_State")]
        public byte Processing_State
        {
            get { return _Processing_State; }
            set { _Processing_State = value; MarkColumnModified("Processing_State"); }
        }

        private byte _Record_State;
        [Column("Record_State")]
        public byte Record_State
        {
            get { return _Record_State; }
            set { _Record_State = value; MarkColumnModified("Record_State"); }
        }

        /// <summary>
        /// Status is free text that starts as null.
        /// </summary>
        private string _Status;
        [Column("Status")]
        public string Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// The group and member references are nullable here, while SwitchSpeedDialGroupMember
        /// requires its group GUID, so a row can fill either side of a pair, both sides or neither.
        /// </summary>
        private System.Guid? _SwitchSpeedDialGroupGUID;
        [Column("SwitchSpeedDialGroupGUID")]
        public System.Guid? SwitchSpeedDialGroupGUID
        {
            get { return _SwitchSpeedDialGroupGUID; }
            set { _SwitchSpeedDialGroupGUID = value; MarkColumnModified("SwitchSpeedDialGroupGUID"); }
        }

        /// <summary>
        /// Each _CAIRS column is set on its own, and no setter copies one column of a pair into the
        /// other or compares them.
        /// </summary>
        private System.Guid? _SwitchSpeedDialGroupGUID_CAIRS;
        [Column("SwitchSpeedDialGroupGUID_CAIRS")]
        public System.Guid? SwitchSpeedDialGroupGUID_CAIRS
        {
            get { return _SwitchSpeedDialGroupGUID_CAIRS; }
            set { _SwitchSpeedDialGroupGUID_CAIRS = value; MarkColumnModified("SwitchSpeedDialGroupGUID_CAIRS"); }
        }

        private string _Begin_Range;
        [Column("Begin_Range")]
        public string Begin_Range
        {
            get { return _Begin_Range; }
            set { _Begin_Range = value; MarkColumnModified("Begin_Range"); }
        }

        private string _Begin_Range_CAIRS;
        [Column("Begin_Range_CAIRS")]
        public string Begin_Range_CAIRS
        {
            get { return _Begin_Range_CAIRS; }
            set { _Begin_Range_CAIRS = value; MarkColumnModified("Begin_Range_CAIRS"); }
        }

        private string _End_Range;
        [Column("End_Range")]
        public string End_Range
        {
            get { return _End_Range; }
            set { _End_Range = value; MarkColumnModified("End_Range"); }
        }

        private string _End_Range_CAIRS;
        [Column("End_Range_CAIRS")]
        public string End_Range_CAIRS
        {
            get { return _End_Range_CAIRS; }
            set { _End_Range_CAIRS = value; MarkColumnModified("End_Range_CAIRS"); }
        }

        private System.Guid? _SwitchSpeedDialGroupMemberGUID;
        [Column("SwitchSpeedDialGroupMemberGUID")]
        public System.Guid? SwitchSpeedDialGroupMemberGUID
        {
            get { return _SwitchSpeedDialGroupMemberGUID; }
            set { _SwitchSpeedDialGroupMemberGUID = value; MarkColumnModified("SwitchSpeedDialGroupMemberGUID"); }
        }

        private System.Guid? _SwitchSpeedDialGroupMemberGUID_CAIRS;
        [Column("SwitchSpeedDialGroupMemberGUID_CAIRS")]
        public System.Guid? SwitchSpeedDialGroupMemberGUID_CAIRS
        {
            get { return _SwitchSpeedDialGroupMemberGUID_CAIRS; }
            set { _SwitchSpeedDialGroupMemberGUID_CAIRS = value; MarkColumnModified("SwitchSpeedDialGroupMemberGUID_CAIRS"); }
        }

        /// <summary>
        /// Position is byte? here, unlike the plain byte on SwitchSpeedDialGroupMember, so a row
        /// can leave it empty; when it is set, it holds 0 to 255.
        /// </summary>
        private byte? _Position;
        [Column("Position")]
        public byte? Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        private byte? _Position_CAIRS;
        [Column("Position_CAIRS")]
        public byte? Position_CAIRS
        {
            get { return _Position_CAIRS; }
            set { _Position_CAIRS = value; MarkColumnModified("Position_CAIRS"); }
        }

        /// <summary>
        /// Number and Name, with their _CAIRS partners, are strings that start as null and are not
        /// validated here.
        /// </summary>
        private string _Number;
        [Column("Number")]
        public string Number
        {
            get { return _Number; }
            set { _Number = value; MarkColumnModified("Number"); }
        }

        private string _Number_CAIRS;
        [Column("Number_CAIRS")]
        public string Number_CAIRS
        {
            get { return _Number_CAIRS; }
            set { _Number_CAIRS = value; MarkColumnModified("Number_CAIRS"); }
        }

        private string _Name;
        [Column("Name")]
        public string Name
        {
            get { return _Name; }
            set { _Name = value; MarkColumnModified("Name"); }
        }

        private string _Name_CAIRS;
        [Column("Name_CAIRS")]
        public string Name_CAIRS
        {
            get { return _Name_CAIRS; }
            set { _Name_CAIRS = value; MarkColumnModified("Name_CAIRS"); }
        }
    }
}
