/*
 * Adds the notes filed under this category, matched where Note.CategoryGUID equals this GUID and
 * typed with the Display Note class.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NoteCategory : Unique.Lib.Model.Display.NoteCategory
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "Note", TargetColumn = "CategoryGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.Note> NoteRecords { get; set; }
	}
}
