/*
 * Maps one row of the PreventiveMaintenanceJobSubscriberAssoc table, pairing a preventive
 * maintenance job GUID with a subscriber GUID under its own GUID key. Each setter stores the value
 * and then reports the column name to the inherited MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobSubscriberAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobSubscriberAssoc : CairsDBRecord<PreventiveMaintenanceJobSubscriberAssoc>
    {
        public PreventiveMaintenanceJobSubscriberAssoc()
        {
            // The key is not database-generated (AutoIncrement = false), so each new record gets a
            // fresh GUID here. Assigning through the property also marks GUID as modified.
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

        private System.Guid _SubscriberGuid;
        [Column("SubscriberGuid")]
        public System.Guid SubscriberGuid
        {
            get { return _SubscriberGuid; }
            set { _SubscriberGuid = value; MarkColumnModified("SubscriberGuid"); }
        }
    }
}
