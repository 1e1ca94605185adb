/*
 * Extends Display.WorkProjectRMApproval with a collection of the association rows whose
 * RMApprovalGUID matches this approval's GUID.
 */
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
    [ExplicitColumns]
    [DisplayModel()]
    public class WorkProjectRMApproval : Unique.Lib.Model.Display.WorkProjectRMApproval {
        
        #region Navigation Properties
        /// <summary>
        /// The type is fully qualified so that the items are Display.WorkProjectRMApprovalAssoc and
        /// not the ParentDisplay subclass of the same name in this namespace. The property stays
        /// null until assigned.
        /// </summary>
        [ForeignKey(SourceColumn="GUID", TargetTable="WorkProjectRMApprovalAssoc", TargetColumn="RMApprovalGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkProjectRMApprovalAssoc> WorkProjectRMApprovalAssocRecords {
            get;
            set;
        }
        #endregion // Navigation Properties
    }
}
