using Unique.Lib.NPoco;
using Unique.Lib.Helper;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class DirectoryNumberAssigned : Display.DirectoryNumberAssigned
	{
		/// <summary>
		/// Explicit parameterless constructor, independent of other partial declarations.
		/// </summary>
		public DirectoryNumberAssigned()
		{
		}
	}
}
