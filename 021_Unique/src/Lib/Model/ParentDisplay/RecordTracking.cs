/*
 * Registers the Display record-tracking record as a display model with no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class RecordTracking : Display.RecordTracking
	{
	}
}
