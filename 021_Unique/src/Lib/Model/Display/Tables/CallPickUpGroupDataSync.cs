/*
 * Maps a CallPickUpGroupDataSync row: a GUID key made in the constructor, the SyncProjectGUID it
 * belongs to, two byte state columns, a status string, and four member values. Each of those four
 * is held twice, once under its plain name and once under the same name with a _CAIRS suffix.
 * Every setter stores the value and then passes the column name to MarkColumnModified, inherited
 * from CairsDBRecord. ExplicitColumns means only members with a Column attribute map to the table.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CallPickUpGroupDataSync")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CallPickUpGroupDataSync : CairsDBRecord<CallPickUpGroupDataSync>
    {
        public CallPickUpGroupDataSync()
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

        /// <summary>
        /// SyncProjectGUID is a non-nullable Guid, so it reads Guid.Empty until assigned, unlike
        /// the nullable GUID pairs below.
        /// </summary>
        private System.Guid _SyncProjectGUID;
        [Column("SyncProjectGUID")]
        public System.Guid SyncProjectGUID
        {
            get { return _SyncProjectGUID; }
            set { _SyncProjectGUID = value; MarkColumnModified("SyncProjectGUID"); }
        }

        /// <summary>
        /// Both state columns are bytes, so they hold 0 through 255 and read 0 on a new instance;
        /// no code here limits them further.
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

        private string _Status;
        [Column("Status")]
        public string Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// Each pair, such as CallPickUpGroupMemberGUID and CallPickUpGroupMemberGUID_CAIRS, has
        /// the same type and is set independently; nothing in this class copies or compares one
        /// against the other.
        /// </summary>
        private System.Guid? _CallPickUpGroupMemberGUID;
        [Column("CallPickUpGroupMemberGUID")]
        public System.Guid? CallPickUpGroupMemberGUID
        {
            get { return _CallPickUpGroupMemberGUID; }
            set { _CallPickUpGroupMemberGUID = value; MarkColumnModified("CallPickUpGroupMemberGUID"); }
        }

        private System.Guid? _CallPickUpGroupMemberGUID_CAIRS;
        [Column("CallPickUpGroupMemberGUID_CAIRS")]
        public System.Guid? CallPickUpGroupMemberGUID_CAIRS
        {
            get { return _CallPickUpGroupMemberGUID_CAIRS; }
            set { _CallPickUpGroupMemberGUID_CAIRS = value; MarkColumnModified("CallPickUpGroupMemberGUID_CAIRS"); }
        }

        /// <summary>
        /// Here CallPickUpGroupGUID and SetButtonGUID are nullable, while CallPickUpGroupMember
        /// declares the same-named columns as non-nullable Guid, so a null can be held here but not
        /// in a CallPickUpGroupMember instance.
        /// </summary>
        private System.Guid? _CallPickUpGroupGUID;
        [Column("CallPickUpGroupGUID")]
        public System.Guid? CallPickUpGroupGUID
        {
            get { return _CallPickUpGroupGUID; }
            set { _CallPickUpGroupGUID = value; MarkColumnModified("CallPickUpGroupGUID"); }
        }

        private System.Guid? _CallPickUpGroupGUID_CAIRS;
        [Column("CallPickUpGroupGUID_CAIRS")]
        public System.Guid? CallPickUpGroupGUID_CAIRS
        {
            get { return _CallPickUpGroupGUID_CAIRS; }
            set { _CallPickUpGroupGUID_CAIRS = value; MarkColumnModified("CallPickUpGroupGUID_CAIRS"); }
        }

        private System.Guid? _SetButtonGUID;
        [Column("SetButtonGUID")]
        public System.Guid? SetButtonGUID
        {
            get { return _SetButtonGUID; }
            set { _SetButtonGUID = value; MarkColumnModified("SetButtonGUID"); }
        }

        private System.Guid? _SetButtonGUID_CAIRS;
        [Column("SetButtonGUID_CAIRS")]
        public System.Guid? SetButtonGUID_CAIRS
        {
            get { return _SetButtonGUID_CAIRS; }
            set { _SetButtonGUID_CAIRS = value; MarkColumnModified("SetButtonGUID_CAIRS"); }
        }

        /// <summary>
        /// CPU_Options and its _CAIRS counterpart are plain strings with no parsing here; null and
        /// empty are both accepted.
        /// </summary>
        private string _CPU_Options;
        [Column("CPU_Options")]
        public string CPU_Options
        {
            get { return _CPU_Options; }
            set { _CPU_Options = value; MarkColumnModified("CPU_Options"); }
        }

        private string _CPU_Options_CAIRS;
        [Column("CPU_Options_CAIRS")]
        public string CPU_Options_CAIRS
        {
            get { return _CPU_Options_CAIRS; }
            set { _CPU_Options_CAIRS = value; MarkColumnModified("CPU_Options_CAIRS"); }
        }
    }
}
