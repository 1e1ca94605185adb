/*
 * Marks the Display directory-line listing as a display model and adds nothing.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PrimaryDirectoryLineListing : Display.PrimaryDirectoryLineListing
	{
	}
}
