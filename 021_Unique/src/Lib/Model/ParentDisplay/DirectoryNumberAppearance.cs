/*
 * Subclass of Display.DirectoryNumberAppearance that adds no members, only the ExplicitColumns and
 * DisplayModel attributes.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class DirectoryNumberAppearance : Display.DirectoryNumberAppearance
	{
		public DirectoryNumberAppearance()
		{
		}
	}
}
