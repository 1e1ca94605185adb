/*
 * Maps rows of the WorkProjectRMPendingApprovalSource table or view onto a two-column record based
 * on CairsDBRecord. Each setter stores its value and then passes its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkProjectRMPendingApprovalSource")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkProjectRMPendingApprovalSource : CairsDBRecord<WorkProjectRMPendingApprovalSource>
    {
        private System.Guid _ProjectGUID;
        [Column("ProjectGUID")]
        public System.Guid ProjectGUID
        {
            get { return _ProjectGUID; }
            set { _ProjectGUID = value; MarkColumnModified("ProjectGUID"); }
        }

        /// <summary>
        /// Nullable, so a null total stays distinct from zero. The setter passes the same string as
        /// the Column attribute, so keep the two identical.
        /// </summary>
        private int? _Total_Pending_Resource_Approval;
        [Column("Total_Pending_Resource_Approval")]
        public int? Total_Pending_Resource_Approval
        {
            get { return _Total_Pending_Resource_Approval; }
            set { _Total_Pending_Resource_Approval = value; MarkColumnModified("Total_Pending_Resource_Approval"); }
        }
    }
}
