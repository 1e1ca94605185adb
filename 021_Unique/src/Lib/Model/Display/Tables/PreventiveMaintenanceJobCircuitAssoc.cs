/*
 * Maps one PreventiveMaintenanceJobCircuitAssoc row, which links a job GUID to a CircuitGuid under
 * its own random key. Every setter passes its column name to the inherited MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobCircuitAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobCircuitAssoc : CairsDBRecord<PreventiveMaintenanceJobCircuitAssoc>
    {
        public PreventiveMaintenanceJobCircuitAssoc()
        {
            // The constructor's assignment runs the setter, so a new link has its key column
            // flagged from the start.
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
            // Neither link is nullable, and one row ties one job to one circuit; several circuits
            // need several rows.
            set { _PreventiveMaintenanceJobGUID = value; MarkColumnModified("PreventiveMaintenanceJobGUID"); }
        }

        private System.Guid _CircuitGuid;
        [Column("CircuitGuid")]
        public System.Guid CircuitGuid
        {
            get { return _CircuitGuid; }
            // CircuitGuid is spelled with "Guid", and the MarkColumnModified string must repeat
            // that exact case.
            set { _CircuitGuid = value; MarkColumnModified("CircuitGuid"); }
        }
    }
}
