using Unique.Lib.NPoco;
using Unique.Lib.Helper;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class DynamicBillingCallTransfer : Display.DynamicBillingCallTransfer
	{
		/// <summary>
		/// Kept explicit so the type keeps a no-argument constructor.
		/// </summary>
		public DynamicBillingCallTransfer()
		{
		}
	}
}
