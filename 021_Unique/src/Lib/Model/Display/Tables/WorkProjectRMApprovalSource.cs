/*
 * Maps one WorkProjectRMApprovalSource row: a ProjectGUID with a Requires_RM_Approval flag, a
 * package count and an approval status, and each setter marks its column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkProjectRMApprovalSource")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkProjectRMApprovalSource : CairsDBRecord<WorkProjectRMApprovalSource>
    {
        private System.Guid _ProjectGUID;
        [Column("ProjectGUID")]
        public System.Guid ProjectGUID
        {
            get { return _ProjectGUID; }
            set { _ProjectGUID = value; MarkColumnModified("ProjectGUID"); }
        }

        private bool _Requires_RM_Approval;
        [Column("Requires_RM_Approval")]
        public bool Requires_RM_Approval
        {
            get { return _Requires_RM_Approval; }
            set { _Requires_RM_Approval = value; MarkColumnModified("Requires_RM_Approval"); }
        }

        /// <summary>
        /// Total_Packages is nullable, so a null count differs from 0, and Total_Packages &gt; 0 is
        /// false when it is null.
        /// </summary>
        private int? _Total_Packages;
        [Column("Total_Packages")]
        public int? Total_Packages
        {
            get { return _Total_Packages; }
            set { _Total_Packages = value; MarkColumnModified("Total_Packages"); }
        }

        /// <summary>
        /// RM_Approval_Status is int?, while WorkProjectRMApproval.Approval_Status is a byte. The
        /// byte widens implicitly, so 2 compares equal to 2, and any comparison against a null
        /// status is false.
        /// </summary>
        private int? _RM_Approval_Status;
        [Column("RM_Approval_Status")]
        public int? RM_Approval_Status
        {
            get { return _RM_Approval_Status; }
            set { _RM_Approval_Status = value; MarkColumnModified("RM_Approval_Status"); }
        }
    }
}
