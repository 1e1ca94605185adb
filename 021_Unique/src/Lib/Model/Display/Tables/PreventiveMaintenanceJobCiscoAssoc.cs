/*
 * Maps one PreventiveMaintenanceJobCiscoAssoc row, which pairs a job GUID with a CiscoGuid under
 * its own random key. Each setter hands its column name to the inherited MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobCiscoAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobCiscoAssoc : CairsDBRecord<PreventiveMaintenanceJobCiscoAssoc>
    {
        public PreventiveMaintenanceJobCiscoAssoc()
        {
            // The random key is assigned via the setter, so the GUID column is marked modified for
            // every new link.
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
            // Both link columns are non-nullable Guids, and each row holds a single job and Cisco
            // pairing.
            set { _PreventiveMaintenanceJobGUID = value; MarkColumnModified("PreventiveMaintenanceJobGUID"); }
        }

        private System.Guid _CiscoGuid;
        [Column("CiscoGuid")]
        public System.Guid CiscoGuid
        {
            get { return _CiscoGuid; }
            // The attribute and the setter string both spell the column CiscoGuid, and a rename
            // must change both together.
            set { _CiscoGuid = value; MarkColumnModified("CiscoGuid"); }
        }
    }
}
