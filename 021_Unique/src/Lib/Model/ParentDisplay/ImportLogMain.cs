/*
 * Extends Display.ImportLogMain with its detail lines, linked from this row's GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ImportLogMain : Display.ImportLogMain
    {
		/// <summary>
		/// ImportLogDetail rows whose ImportLogMainGUID equals this GUID; this class never fills
		/// the list.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "ImportLogDetail", TargetColumn = "ImportLogMainGUID")]
        [Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ImportLogDetail> ImportLogDetailRecords { get; set; }
    }

}
