/*
 * Registers the Display record-lock list as a display model with no additions.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class RecordLockList : Display.RecordLockList
	{
	}
}
