/*
 * Maps a row linking a preventive maintenance job to a land radio, keyed by GUID, in the same
 * shape as the other job association tables, with a fresh GUID given by the constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobLandRadioAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobLandRadioAssoc : CairsDBRecord<PreventiveMaintenanceJobLandRadioAssoc>
    {
        public PreventiveMaintenanceJobLandRadioAssoc()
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
        /// Setting the land radio marks its column, so on a record already read or saved, Save and
        /// Update write it alone when it is the only change.
        /// </summary>
        private System.Guid _LandRadioGuid;
        [Column("LandRadioGuid")]
        public System.Guid LandRadioGuid
        {
            get { return _LandRadioGuid; }
            set { _LandRadioGuid = value; MarkColumnModified("LandRadioGuid"); }
        }
    }
}
