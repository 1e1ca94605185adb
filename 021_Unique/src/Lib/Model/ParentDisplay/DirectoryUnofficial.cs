/*
 * Subclass of Display.DirectoryUnofficial that adds no members, only the ExplicitColumns and
 * DisplayModel attributes.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class DirectoryUnofficial : Display.DirectoryUnofficial
	{
		public DirectoryUnofficial()
		{
		}
	}
}
