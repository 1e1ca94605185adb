/*
 * Maps one row of PreventiveMaintenanceJobStandardSetDeviceAssoc, linking a job key to a standard
 * set device key. The constructor supplies a fresh Guid key, since the key is not
 * auto-incremented, and the setters flag their columns through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobStandardSetDeviceAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobStandardSetDeviceAssoc : CairsDBRecord<PreventiveMaintenanceJobStandardSetDeviceAssoc>
    {
        public PreventiveMaintenanceJobStandardSetDeviceAssoc()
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
        /// Holds a Guid of the same type as PreventiveMaintenanceJobStandardSetDevice.GUID. The
        /// class checks neither that such a row exists nor that a pairing is unique.
        /// </summary>
        private System.Guid _StandardSetDeviceGuid;
        [Column("StandardSetDeviceGuid")]
        public System.Guid StandardSetDeviceGuid
        {
            get { return _StandardSetDeviceGuid; }
            set { _StandardSetDeviceGuid = value; MarkColumnModified("StandardSetDeviceGuid"); }
        }
    }
}
