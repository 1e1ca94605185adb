/*
 * Extends the main cell phone display model with child collections for billed assignment links,
 * preventive maintenance job links and work packages. Each one matches this record's GUID against
 * a cell phone GUID column in the child table.
 */
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;
    using Unique.Lib.NPoco;
    
    [ExplicitColumns]
    [DisplayModel]
    public class CellPhoneMain : Unique.Lib.Model.Display.CellPhoneMain
    {
        #region Children
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCellPhoneAssoc", TargetColumn = "CellPhoneGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCellPhoneAssoc> BilledAssignmentCellPhoneAssocRecords {get;set;}
        /// <summary>
        /// The target column is spelled CellPhoneGuid here, not CellPhoneGUID as in the other two
        /// entries. The string is kept exactly as written.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "PreventiveMaintenanceJobCellPhoneAssoc", TargetColumn = "CellPhoneGuid")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.PreventiveMaintenanceJobCellPhoneAssoc> PreventiveMaintenanceJobCellPhoneAssocRecords {get;set;}
        /// <summary>
        /// WorkPackage is unqualified, unlike its neighbours, so the type is found by ordinary name
        /// lookup starting from this namespace.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "WorkPackage", TargetColumn = "CellPhoneGUID")]
        [Ignore]
        public IEnumerable<WorkPackage> WorkPackageRecords {get;set;}
        #endregion
    }
}
