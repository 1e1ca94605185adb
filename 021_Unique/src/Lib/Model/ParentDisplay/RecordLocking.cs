/*
 * Marks the Display record-locking record as a display model and adds nothing.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class RecordLocking : Display.RecordLocking
	{
	}
}
