/*
 * Extends Display.GeneralTaskStatus with the list of tasks that carry this status.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class GeneralTaskStatus : Display.GeneralTaskStatus
    {
		/// <summary>
		/// General_Task_Main rows whose TaskStatusGUID equals this GUID; the element type resolves
		/// to ParentDisplay.GeneralTaskMain, so each carries its own child lists.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "General_Task_Main", TargetColumn = "TaskStatusGUID")]
        [Ignore]
		public IEnumerable<GeneralTaskMain> GeneralTaskMainRecords { get; set; }
    }

}
