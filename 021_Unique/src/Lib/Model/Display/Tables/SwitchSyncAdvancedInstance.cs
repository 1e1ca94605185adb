/*
 * Maps one row of SwitchSyncAdvancedInstance, which holds an Advanced_Sync_Option string tied to a
 * sync log row through SwitchSyncLogGUID. Apart from that link, it has the same column shape as
 * SwitchSyncAdvancedDefault. The constructor generates the GUID key, and each setter passes its
 * column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncAdvancedInstance")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncAdvancedInstance : CairsDBRecord<SwitchSyncAdvancedInstance>
    {
        public SwitchSyncAdvancedInstance()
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
        /// The link is a non-nullable Guid, so each row refers to exactly one log GUID, which keeps
        /// its default until it is set.
        /// </summary>
        private System.Guid _SwitchSyncLogGUID;
        [Column("SwitchSyncLogGUID")]
        public System.Guid SwitchSyncLogGUID
        {
            get { return _SwitchSyncLogGUID; }
            set { _SwitchSyncLogGUID = value; MarkColumnModified("SwitchSyncLogGUID"); }
        }

        private string _Advanced_Sync_Option;
        [Column("Advanced_Sync_Option")]
        public string Advanced_Sync_Option
        {
            get { return _Advanced_Sync_Option; }
            set { _Advanced_Sync_Option = value; MarkColumnModified("Advanced_Sync_Option"); }
        }
    }
}
