/*
 * Maps a row linking a preventive maintenance job to a hardware item by their GUIDs, keyed by its
 * own GUID; setters record each changed column, and once the record has been read or saved, Save
 * and Update write only those columns.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobHardwareAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobHardwareAssoc : CairsDBRecord<PreventiveMaintenanceJobHardwareAssoc>
    {
        /// <summary>
        /// A fresh GUID makes each new record insertable as is; Save assigns one only when the GUID
        /// is empty.
        /// </summary>
        public PreventiveMaintenanceJobHardwareAssoc()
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

        private System.Guid _PreventiveMaintenanceJobGUID;
        [Column("PreventiveMaintenanceJobGUID")]
        public System.Guid PreventiveMaintenanceJobGUID
        {
            get { return _PreventiveMaintenanceJobGUID; }
            set { _PreventiveMaintenanceJobGUID = value; MarkColumnModified("PreventiveMaintenanceJobGUID"); }
        }

        private System.Guid _HardwareGuid;
        [Column("HardwareGuid")]
        public System.Guid HardwareGuid
        {
            get { return _HardwareGuid; }
            set { _HardwareGuid = value; MarkColumnModified("HardwareGuid"); }
        }
    }
}
