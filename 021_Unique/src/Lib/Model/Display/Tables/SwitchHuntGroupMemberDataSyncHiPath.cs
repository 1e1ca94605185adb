/*
 * Maps a SwitchHuntGroupMemberDataSyncHiPath row: a generated key, a SyncProjectGUID, two byte
 * state codes, a Status string, and three pairs of nullable GUIDs, where each column X sits beside
 * a column X_CAIRS. The class only holds values. Each setter stores its value and passes its
 * column name to MarkColumnModified, so code that fills in one side of a pair marks only that
 * column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchHuntGroupMemberDataSyncHiPath")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchHuntGroupMemberDataSyncHiPath : CairsDBRecord<SwitchHuntGroupMemberDataSyncHiPath>
    {
        /// <summary>
        /// The key is supplied here rather than by the database, so each new object starts with its
        /// own Guid, already marked modified.
        /// </summary>
        public SwitchHuntGroupMemberDataSyncHiPath()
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
        /// SyncProjectGUID is non-nullable, so every instance carries a value for it.
        /// </summary>
        private System.Guid _SyncProjectGUID;
        [Column("SyncProjectGUID")]
        public System.Guid SyncProjectGUID
        {
            get { return _SyncProjectGUID; }
            set { _SyncProjectGUID = value; MarkColumnModified("SyncProjectGUID"); }
        }

        /// <summary>
        /// Processing_State and Record_State are raw bytes that this class gives no names to, so
        /// any value from 0 to 255 can be stored.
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
        /// Status is free text beside the two byte codes, and nothing here keeps it consistent with
        /// them.
        /// </summary>
        private string _Status;
        [Column("Status")]
        public string Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// All six link columns are nullable, unlike the links in the other tables, so a row can
        /// have one column of a pair set and the other null.
        /// </summary>
        private System.Guid? _SwitchHuntGroupMemberHiPathGUID;
        [Column("SwitchHuntGroupMemberHiPathGUID")]
        public System.Guid? SwitchHuntGroupMemberHiPathGUID
        {
            get { return _SwitchHuntGroupMemberHiPathGUID; }
            set { _SwitchHuntGroupMemberHiPathGUID = value; MarkColumnModified("SwitchHuntGroupMemberHiPathGUID"); }
        }

        /// <summary>
        /// Each _CAIRS column is a separate field from its partner, so setting one neither changes
        /// nor marks the other.
        /// </summary>
        private System.Guid? _SwitchHuntGroupMemberHiPathGUID_CAIRS;
        [Column("SwitchHuntGroupMemberHiPathGUID_CAIRS")]
        public System.Guid? SwitchHuntGroupMemberHiPathGUID_CAIRS
        {
            get { return _SwitchHuntGroupMemberHiPathGUID_CAIRS; }
            set { _SwitchHuntGroupMemberHiPathGUID_CAIRS = value; MarkColumnModified("SwitchHuntGroupMemberHiPathGUID_CAIRS"); }
        }

        private System.Guid? _SwitchHuntGroupGUID;
        [Column("SwitchHuntGroupGUID")]
        public System.Guid? SwitchHuntGroupGUID
        {
            get { return _SwitchHuntGroupGUID; }
            set { _SwitchHuntGroupGUID = value; MarkColumnModified("SwitchHuntGroupGUID"); }
        }

        private System.Guid? _SwitchHuntGroupGUID_CAIRS;
        [Column("SwitchHuntGroupGUID_CAIRS")]
        public System.Guid? SwitchHuntGroupGUID_CAIRS
        {
            get { return _SwitchHuntGroupGUID_CAIRS; }
            set { _SwitchHuntGroupGUID_CAIRS = value; MarkColumnModified("SwitchHuntGroupGUID_CAIRS"); }
        }

        /// <summary>
        /// DirectoryLineGUID and DirectoryLineGUID_CAIRS follow the same pairing rule as the two
        /// hunt group pairs above.
        /// </summary>
        private System.Guid? _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid? DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        private System.Guid? _DirectoryLineGUID_CAIRS;
        [Column("DirectoryLineGUID_CAIRS")]
        public System.Guid? DirectoryLineGUID_CAIRS
        {
            get { return _DirectoryLineGUID_CAIRS; }
            set { _DirectoryLineGUID_CAIRS = value; MarkColumnModified("DirectoryLineGUID_CAIRS"); }
        }
    }
}
