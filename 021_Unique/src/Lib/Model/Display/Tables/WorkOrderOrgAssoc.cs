/*
 * Maps WorkOrderOrgAssoc rows, each linking one work order Guid to one organisation Guid, with
 * both columns forming the composite key that identifies the row.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderOrgAssoc")]
    [PrimaryKey("OrgGUID,WorkOrderGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderOrgAssoc : CairsDBRecord<WorkOrderOrgAssoc>
    {
        private System.Guid _WorkOrderGUID;
        [Column("WorkOrderGUID")]
        public System.Guid WorkOrderGUID
        {
            get { return _WorkOrderGUID; }
            set { _WorkOrderGUID = value; MarkColumnModified("WorkOrderGUID"); }
        }

        private System.Guid _OrgGUID;
        [Column("OrgGUID")]
        public System.Guid OrgGUID
        {
            get { return _OrgGUID; }
            set { _OrgGUID = value; MarkColumnModified("OrgGUID"); }
        }
    }
}
