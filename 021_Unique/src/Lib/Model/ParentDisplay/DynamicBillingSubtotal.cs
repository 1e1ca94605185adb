using Unique.Lib.NPoco;
using Unique.Lib.Helper;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class DynamicBillingSubtotal : Display.DynamicBillingSubtotal
	{
		/// <summary>
		/// Explicit parameterless constructor, independent of other partial parts.
		/// </summary>
		public DynamicBillingSubtotal()
		{
		}
	}
}
