/*
 * Maps one PreventiveMaintenanceJobCellPhoneAssoc row, which pairs a job GUID with a CellPhoneGuid
 * under its own random key. Each setter sends its column name to the inherited MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobCellPhoneAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobCellPhoneAssoc : CairsDBRecord<PreventiveMaintenanceJobCellPhoneAssoc>
    {
        public PreventiveMaintenanceJobCellPhoneAssoc()
        {
            // Because the key is set through its property, MarkColumnModified("GUID") runs for
            // every new link object.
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
            // Both linked GUIDs are non-nullable; each row records exactly one job and cell phone
            // pairing.
            set { _PreventiveMaintenanceJobGUID = value; MarkColumnModified("PreventiveMaintenanceJobGUID"); }
        }

        private System.Guid _CellPhoneGuid;
        [Column("CellPhoneGuid")]
        public System.Guid CellPhoneGuid
        {
            get { return _CellPhoneGuid; }
            // CellPhoneGuid uses "Guid" casing, and both the attribute and the MarkColumnModified
            // call must keep that exact spelling.
            set { _CellPhoneGuid = value; MarkColumnModified("CellPhoneGuid"); }
        }
    }
}
