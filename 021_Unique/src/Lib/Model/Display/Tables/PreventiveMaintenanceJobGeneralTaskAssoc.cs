/*
 * Maps a row linking a preventive maintenance job to a general task, keyed by GUID. Each column
 * setter records its column, so Save on a record read from the database updates only those
 * columns, and on a new one inserts every mapped column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobGeneralTaskAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobGeneralTaskAssoc : CairsDBRecord<PreventiveMaintenanceJobGeneralTaskAssoc>
    {
        /// <summary>
        /// A fresh GUID is set up front, so Save's empty-GUID fill never applies; MarkLoaded clears
        /// the mark this setter makes for rows read through Record's fetch methods.
        /// </summary>
        public PreventiveMaintenanceJobGeneralTaskAssoc()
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

        private System.Guid _GeneralTaskGuid;
        [Column("GeneralTaskGuid")]
        public System.Guid GeneralTaskGuid
        {
            get { return _GeneralTaskGuid; }
            set { _GeneralTaskGuid = value; MarkColumnModified("GeneralTaskGuid"); }
        }
    }
}
