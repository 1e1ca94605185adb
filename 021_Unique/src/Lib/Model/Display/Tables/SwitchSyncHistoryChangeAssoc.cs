/*
 * Maps one row of SwitchSyncHistoryChangeAssoc, a link table that joins a SwitchSyncHistory row to
 * a system data change row by their GUIDs. The constructor generates the row's own GUID key, and
 * each setter passes the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncHistoryChangeAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncHistoryChangeAssoc : CairsDBRecord<SwitchSyncHistoryChangeAssoc>
    {
        public SwitchSyncHistoryChangeAssoc()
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
        /// Because the key is the row's own GUID rather than the pair of links, the same change and
        /// history pair can be stored more than once.
        /// </summary>
        private System.Guid _SystemDataChangeGUID;
        [Column("SystemDataChangeGUID")]
        public System.Guid SystemDataChangeGUID
        {
            get { return _SystemDataChangeGUID; }
            set { _SystemDataChangeGUID = value; MarkColumnModified("SystemDataChangeGUID"); }
        }

        private System.Guid _SwitchSyncHistoryGUID;
        [Column("SwitchSyncHistoryGUID")]
        public System.Guid SwitchSyncHistoryGUID
        {
            get { return _SwitchSyncHistoryGUID; }
            set { _SwitchSyncHistoryGUID = value; MarkColumnModified("SwitchSyncHistoryGUID"); }
        }
    }
}
