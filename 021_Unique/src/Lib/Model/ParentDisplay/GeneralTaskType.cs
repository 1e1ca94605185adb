/*
 * Extends Display.GeneralTaskType with the list of tasks of this type.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class GeneralTaskType : Display.GeneralTaskType
    {
		/// <summary>
		/// General_Task_Main rows whose TaskTypeGUID equals this GUID; elements are
		/// ParentDisplay.GeneralTaskMain, with their own child lists.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "General_Task_Main", TargetColumn = "TaskTypeGUID")]
        [Ignore]
		public IEnumerable<GeneralTaskMain> GeneralTaskMainRecords { get; set; }
    }

}
