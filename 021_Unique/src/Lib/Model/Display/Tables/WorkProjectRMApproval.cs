/*
 * Maps one WorkProjectRMApproval row whose GUID key is set by the code rather than the database,
 * as AutoIncrement = false states. This half of the partial class holds the columns, and InsertNew
 * in the other half fills and inserts them.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkProjectRMApproval")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public partial class WorkProjectRMApproval : CairsDBRecord<WorkProjectRMApproval>
    {
        public WorkProjectRMApproval()
        {
            // Each new instance starts with a fresh GUID assigned through the property, so the key
            // column is already marked before any other field. InsertNew may replace it.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _WorkOrderProjectGUID;
        [Column("WorkOrderProjectGUID")]
        public System.Guid WorkOrderProjectGUID
        {
            get { return _WorkOrderProjectGUID; }
            set { _WorkOrderProjectGUID = value; MarkColumnModified("WorkOrderProjectGUID"); }
        }

        private System.Guid? _ResourceManagerGUID;
        [Column("ResourceManagerGUID")]
        public System.Guid? ResourceManagerGUID
        {
            get { return _ResourceManagerGUID; }
            set { _ResourceManagerGUID = value; MarkColumnModified("ResourceManagerGUID"); }
        }

        private System.DateTime? _Review_Date;
        [Column("Review_Date")]
        public System.DateTime? Review_Date
        {
            get { return _Review_Date; }
            set { _Review_Date = value; MarkColumnModified("Review_Date"); }
        }

        /// <summary>
        /// A byte holds 0 to 255; InsertNew converts the incoming status with Convert.ToByte and
        /// uses 0 when none is given.
        /// </summary>
        private byte _Approval_Status;
        [Column("Approval_Status")]
        public byte Approval_Status
        {
            get { return _Approval_Status; }
            set { _Approval_Status = value; MarkColumnModified("Approval_Status"); }
        }

        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }
    }
}
