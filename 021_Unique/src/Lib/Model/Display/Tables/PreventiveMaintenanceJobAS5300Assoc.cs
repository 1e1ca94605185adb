/*
 * Maps one PreventiveMaintenanceJobAS5300Assoc row, which pairs a job GUID with an AS5300Guid
 * under its own random key. Each setter passes its column name to the inherited
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobAS5300Assoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobAS5300Assoc : CairsDBRecord<PreventiveMaintenanceJobAS5300Assoc>
    {
        public PreventiveMaintenanceJobAS5300Assoc()
        {
            // The key is assigned through its setter, so a new link starts with its GUID column
            // flagged.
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
            // Both linked GUIDs are non-nullable, and one row holds exactly one pair, so several
            // links need several rows.
            set { _PreventiveMaintenanceJobGUID = value; MarkColumnModified("PreventiveMaintenanceJobGUID"); }
        }

        private System.Guid _AS5300Guid;
        [Column("AS5300Guid")]
        public System.Guid AS5300Guid
        {
            get { return _AS5300Guid; }
            // The column is spelled AS5300Guid, with a lower-case "uid", and the
            // MarkColumnModified string repeats that spelling exactly.
            set { _AS5300Guid = value; MarkColumnModified("AS5300Guid"); }
        }
    }
}
