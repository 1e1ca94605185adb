/*
 * Maps one PreventiveMaintenanceJobBulkImportProjectAssoc row, which links a job GUID to a
 * BulkImportProjectGUID under its own random key. Each setter reports its column name to the
 * inherited MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobBulkImportProjectAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobBulkImportProjectAssoc : CairsDBRecord<PreventiveMaintenanceJobBulkImportProjectAssoc>
    {
        public PreventiveMaintenanceJobBulkImportProjectAssoc()
        {
            // Setting the key through the property flags the GUID column on every newly built
            // link.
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
            // The two link GUIDs are non-nullable; linking a job to several projects takes one row
            // per project.
            set { _PreventiveMaintenanceJobGUID = value; MarkColumnModified("PreventiveMaintenanceJobGUID"); }
        }

        private System.Guid _BulkImportProjectGUID;
        [Column("BulkImportProjectGUID")]
        public System.Guid BulkImportProjectGUID
        {
            get { return _BulkImportProjectGUID; }
            // Unlike most sibling link columns, BulkImportProjectGUID ends in upper-case "GUID",
            // and the setter string matches that case.
            set { _BulkImportProjectGUID = value; MarkColumnModified("BulkImportProjectGUID"); }
        }
    }
}
