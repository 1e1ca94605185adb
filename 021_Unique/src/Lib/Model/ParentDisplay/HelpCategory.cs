/*
 * Extends Display.HelpCategory with its help files and help links, each list tied by a ForeignKey
 * attribute to this row's GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class HelpCategory : Display.HelpCategory
    {
		/// <summary>
		/// Rows of the HelpFiles table whose HelpCategoryGUID equals this GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "HelpFiles", TargetColumn = "HelpCategoryGUID")]
        [Ignore]
		public IEnumerable<Unique.Lib.Model.Display.HelpFile> HelpFileRecords { get; set; }
		/// <summary>
		/// Rows of the HelpLinks table whose HelpCategoryGUID equals this GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "HelpLinks", TargetColumn = "HelpCategoryGUID")]
        [Ignore]
		public IEnumerable<Unique.Lib.Model.Display.HelpLink> HelpLinkRecords { get; set; }
    }

}
