/*
 * Extends the Display.GeneralTaskMain row with three child collections, each described by a
 * ForeignKey attribute that pairs this row's GUID with a column in another table; nothing in this
 * class fills them, so each stays null until a caller assigns it.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class GeneralTaskMain : Display.GeneralTaskMain
    {
		/// <summary>
		/// Rows of BilledAssignment_IU_General_Task_Main whose GeneralTaskGUID equals this row's
		/// GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignment_IU_General_Task_Main", TargetColumn = "GeneralTaskGUID")]
        [Ignore]
		public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentGeneralTaskAssoc> BilledAssignmentGeneralTaskAssocRecords { get; set; }
		/// <summary>
		/// Rows of PreventiveMaintenanceJobGeneralTaskAssoc matched through their GeneralTaskGuid
		/// column to this row's GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "PreventiveMaintenanceJobGeneralTaskAssoc", TargetColumn = "GeneralTaskGuid")]
        [Ignore]
		public IEnumerable<Unique.Lib.Model.Display.PreventiveMaintenanceJobGeneralTaskAssoc> PreventiveMaintenanceJobGeneralTaskAssocRecords { get; set; }
		/// <summary>
		/// WorkPackage rows whose GeneralTaskGUID equals this row's GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "WorkPackage", TargetColumn = "GeneralTaskGUID")]
        [Ignore]
		public IEnumerable<WorkPackage> WorkPackageRecords { get; set; }
    }

}
