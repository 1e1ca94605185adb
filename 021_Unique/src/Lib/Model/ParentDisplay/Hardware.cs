/*
 * Extends Display.Hardware with two association lists, each linked by a ForeignKey attribute from
 * this row's GUID; this class never fills them.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Hardware : Display.Hardware
    {
		/// <summary>
		/// BilledAssignmentHardwareAssoc rows whose HardwareGUID equals this row's GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentHardwareAssoc", TargetColumn = "HardwareGUID")]
        [Ignore]
		public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentHardwareAssoc> BilledAssignmentHardwareAssocRecords { get; set; }
		/// <summary>
		/// PreventiveMaintenanceJobHardwareAssoc rows matched through their HardwareGuid column to
		/// this row's GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "PreventiveMaintenanceJobHardwareAssoc", TargetColumn = "HardwareGuid")]
        [Ignore]
		public IEnumerable<Unique.Lib.Model.Display.PreventiveMaintenanceJobHardwareAssoc> PreventiveMaintenanceJobHardwareAssocRecords { get; set; }
    }

}
