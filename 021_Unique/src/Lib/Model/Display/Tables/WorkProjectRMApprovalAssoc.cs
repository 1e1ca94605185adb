/*
 * Maps one link row pairing a WorkPackageGUID with an RMApprovalGUID. InsertNew creates one per
 * package row, and the constructor gives each link its own GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkProjectRMApprovalAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkProjectRMApprovalAssoc : CairsDBRecord<WorkProjectRMApprovalAssoc>
    {
        public WorkProjectRMApprovalAssoc()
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

        /// <summary>
        /// Both link GUIDs are plain Guids, so a link left unset points at Guid.Empty rather than
        /// holding null.
        /// </summary>
        private System.Guid _WorkPackageGUID;
        [Column("WorkPackageGUID")]
        public System.Guid WorkPackageGUID
        {
            get { return _WorkPackageGUID; }
            set { _WorkPackageGUID = value; MarkColumnModified("WorkPackageGUID"); }
        }

        private System.Guid _RMApprovalGUID;
        [Column("RMApprovalGUID")]
        public System.Guid RMApprovalGUID
        {
            get { return _RMApprovalGUID; }
            set { _RMApprovalGUID = value; MarkColumnModified("RMApprovalGUID"); }
        }
    }
}
