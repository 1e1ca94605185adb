/*
 * Extends Display.ImportProject with three child lists keyed on this row's GUID; the log list
 * holds ParentDisplay.ImportLogMain, so it nests each log's detail lines.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ImportProject : Display.ImportProject
    {
		/// <summary>
		/// ImportDependencyAssoc rows whose ImportProjGUID equals this GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "ImportDependencyAssoc", TargetColumn = "ImportProjGUID")]
        [Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ImportDependencyAssoc> ImportDependencyAssocRecords { get; set; }
		/// <summary>
		/// ImportFieldAssoc rows whose ImportProjGUID equals this GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "ImportFieldAssoc", TargetColumn = "ImportProjGUID")]
        [Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ImportFieldAssoc> ImportFieldAssocRecords { get; set; }
		/// <summary>
		/// ImportLogMain rows matched through ImportProjectGUID, a different column name from the
		/// two lists above.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "ImportLogMain", TargetColumn = "ImportProjectGUID")]
        [Ignore]
		public IEnumerable<ImportLogMain> ImportLogMainRecords { get; set; }
    }

}
