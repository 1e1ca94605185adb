using Unique.Lib.NPoco;
using Unique.Lib.Helper;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class DynamicBillingImportedCall : Display.DynamicBillingImportedCall
	{
		/// <summary>
		/// Explicit parameterless constructor regardless of other partial declarations.
		/// </summary>
		public DynamicBillingImportedCall()
		{
		}
	}
}
