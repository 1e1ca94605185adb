using Unique.Lib.NPoco;
using Unique.Lib.Helper;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class DeleteRefItem : Display.DeleteRefItem
	{
		/// <summary>
		/// Parameterless constructor declared here so added constructors cannot hide it.
		/// </summary>
		public DeleteRefItem()
		{
		}
	}
}
