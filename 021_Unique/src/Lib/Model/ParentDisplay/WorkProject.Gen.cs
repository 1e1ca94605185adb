/*
 * Extends Display.WorkProject with two collections which, according to their ForeignKey
 * attributes, hold the WorkPackage rows and the WorkProjectRMApproval rows that point at this
 * project's GUID.
 */
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
    [ExplicitColumns]
    [DisplayModel()]
    public class WorkProject : Unique.Lib.Model.Display.WorkProject {
        
        #region Navigation Properties
        /// <summary>
        /// This links this row's GUID to WorkPackage.ProjectGUID. As an auto-property, it stays
        /// null until some code assigns it.
        /// </summary>
        [ForeignKey(SourceColumn="GUID", TargetTable="WorkPackage", TargetColumn="ProjectGUID")]
        [Ignore]
        public IEnumerable<WorkPackage> WorkPackageRecords {
            get;
            set;
        }
        /// <summary>
        /// This resolves to ParentDisplay.WorkProjectRMApproval, because the enclosing namespace is
        /// searched before the using directives, so each item carries its own Assoc collection. The
        /// target column is WorkOrderProjectGUID.
        /// </summary>
        [ForeignKey(SourceColumn="GUID", TargetTable="WorkProjectRMApproval", TargetColumn="WorkOrderProjectGUID")]
        [Ignore]
        public IEnumerable<WorkProjectRMApproval> WorkProjectRMApprovalRecords {
            get;
            set;
        }
        #endregion // Navigation Properties
    }
}
