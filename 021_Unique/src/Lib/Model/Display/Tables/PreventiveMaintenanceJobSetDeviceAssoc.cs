/*
 * Maps one row of PreventiveMaintenanceJobSetDeviceAssoc, which pairs a job key with a set key.
 * The constructor gives each pairing its own Guid, since the key is not auto-incremented, and the
 * setters pass their column names to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobSetDeviceAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobSetDeviceAssoc : CairsDBRecord<PreventiveMaintenanceJobSetDeviceAssoc>
    {
        public PreventiveMaintenanceJobSetDeviceAssoc()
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

        /// <summary>
        /// Spelled SetGuid, with the same casing in the Column attribute and the MarkColumnModified
        /// call. Nothing in the class prevents the same job and set from being paired twice.
        /// </summary>
        private System.Guid _SetGuid;
        [Column("SetGuid")]
        public System.Guid SetGuid
        {
            get { return _SetGuid; }
            set { _SetGuid = value; MarkColumnModified("SetGuid"); }
        }
    }
}
