/*
 * Extends Display.HardwareType with the hardware items of this type.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class HardwareType : Display.HardwareType
    {
		/// <summary>
		/// Hardware rows whose HardwareTypeGUID equals this GUID; elements are
		/// ParentDisplay.Hardware, each with its own association lists.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "Hardware", TargetColumn = "HardwareTypeGUID")]
        [Ignore]
		public IEnumerable<Hardware> HardwareRecords { get; set; }
    }

}
