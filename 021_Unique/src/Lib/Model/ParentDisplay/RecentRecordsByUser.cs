/*
 * Marks the Display recent-records record as a display model and adds nothing.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class RecentRecordsByUser : Display.RecentRecordsByUser
	{
	}
}
