/*
 * Registers the Display directory-line number as a display model with no additions.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PrimaryDirectoryLineNumber : Display.PrimaryDirectoryLineNumber
	{
	}
}
