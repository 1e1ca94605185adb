/*
 * Extends Display.LandRadio with two association lists, each linked by a ForeignKey attribute from
 * this row's GUID; this class never fills them.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class LandRadio : Display.LandRadio
    {
		/// <summary>
		/// BilledAssignmentLandRadioAssoc rows whose LandRadioGUID equals this row's GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentLandRadioAssoc", TargetColumn = "LandRadioGUID")]
        [Ignore]
		public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentLandRadioAssoc> BilledAssignmentLandRadioAssocRecords { get; set; }
		/// <summary>
		/// PreventiveMaintenanceJobLandRadioAssoc rows matched through their LandRadioGuid column
		/// to this row's GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "PreventiveMaintenanceJobLandRadioAssoc", TargetColumn = "LandRadioGuid")]
        [Ignore]
		public IEnumerable<Unique.Lib.Model.Display.PreventiveMaintenanceJobLandRadioAssoc> PreventiveMaintenanceJobLandRadioAssocRecords { get; set; }
    }

}
