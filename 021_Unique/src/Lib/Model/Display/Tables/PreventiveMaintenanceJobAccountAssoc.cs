/*
 * Maps one PreventiveMaintenanceJobAccountAssoc row, which pairs a job GUID with an AccountGuid
 * under its own random key. Every setter hands its column name to the inherited
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobAccountAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobAccountAssoc : CairsDBRecord<PreventiveMaintenanceJobAccountAssoc>
    {
        public PreventiveMaintenanceJobAccountAssoc()
        {
            // Assigning through the setter means each new link object has its key column marked
            // modified immediately.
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
            // Neither linked GUID is nullable, and a row links one job to one account; more
            // accounts mean more rows.
            set { _PreventiveMaintenanceJobGUID = value; MarkColumnModified("PreventiveMaintenanceJobGUID"); }
        }

        private System.Guid _AccountGuid;
        [Column("AccountGuid")]
        public System.Guid AccountGuid
        {
            get { return _AccountGuid; }
            // AccountGuid is spelled with "Guid" rather than "GUID", and the attribute and setter
            // string must keep that exact case.
            set { _AccountGuid = value; MarkColumnModified("AccountGuid"); }
        }
    }
}
