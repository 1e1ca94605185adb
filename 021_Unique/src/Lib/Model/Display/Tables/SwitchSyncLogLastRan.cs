/*
 * Maps rows of SwitchSyncLogLastRan: a GUID, a nullable SyncProjectGUID and a nullable SyncStatus.
 * There is no PrimaryKey attribute or constructor, so all three values come from whoever fills the
 * object. SyncProjectGUID has the same Guid type as SwitchSyncProject.GUID, and SyncStatus has the
 * same int? type as in SwitchSyncLog.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncLogLastRan")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncLogLastRan : CairsDBRecord<SwitchSyncLogLastRan>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid? _SyncProjectGUID;
        [Column("SyncProjectGUID")]
        public System.Guid? SyncProjectGUID
        {
            get { return _SyncProjectGUID; }
            set { _SyncProjectGUID = value; MarkColumnModified("SyncProjectGUID"); }
        }

        private int? _SyncStatus;
        [Column("SyncStatus")]
        public int? SyncStatus
        {
            get { return _SyncStatus; }
            set { _SyncStatus = value; MarkColumnModified("SyncStatus"); }
        }
    }
}
