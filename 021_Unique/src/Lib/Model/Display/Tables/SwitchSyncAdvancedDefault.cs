/*
 * Maps one row of SwitchSyncAdvancedDefault, which stores one Advanced_Sync_Option string against
 * a switch sync project through SwitchSyncProjectGUID. The constructor generates the GUID key, and
 * each setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncAdvancedDefault")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncAdvancedDefault : CairsDBRecord<SwitchSyncAdvancedDefault>
    {
        public SwitchSyncAdvancedDefault()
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
        /// Nothing here stops several rows from sharing a SwitchSyncProjectGUID or repeating the
        /// same option text within one project.
        /// </summary>
        private System.Guid _SwitchSyncProjectGUID;
        [Column("SwitchSyncProjectGUID")]
        public System.Guid SwitchSyncProjectGUID
        {
            get { return _SwitchSyncProjectGUID; }
            set { _SwitchSyncProjectGUID = value; MarkColumnModified("SwitchSyncProjectGUID"); }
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
