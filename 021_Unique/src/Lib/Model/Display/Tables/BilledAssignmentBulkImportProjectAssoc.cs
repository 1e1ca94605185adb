/*
 * Maps a BilledAssignmentBulkImportProjectAssoc row that pairs a billed assignment GUID with a
 * bulk import project GUID. Here the billed assignment GUID is the primary key, so the mapping
 * identifies a row by the assignment rather than by the project.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentBulkImportProjectAssoc")]
    [PrimaryKey("BilledAssignmentGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentBulkImportProjectAssoc : CairsDBRecord<BilledAssignmentBulkImportProjectAssoc>
    {
        public BilledAssignmentBulkImportProjectAssoc()
        {
            // Only the key is generated. BulkImportProjectGUID stays unset until the caller
            // assigns it.
            BilledAssignmentGUID = Guid.NewGuid();
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _BulkImportProjectGUID;
        [Column("BulkImportProjectGUID")]
        public System.Guid BulkImportProjectGUID
        {
            get { return _BulkImportProjectGUID; }
            set { _BulkImportProjectGUID = value; MarkColumnModified("BulkImportProjectGUID"); }
        }
    }
}
