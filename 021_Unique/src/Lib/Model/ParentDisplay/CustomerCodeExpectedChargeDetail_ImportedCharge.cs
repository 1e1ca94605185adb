/*
 * Subclass of Display.CustomerCodeExpectedChargeDetail_ImportedCharge that adds no members, only
 * the ExplicitColumns and DisplayModel attributes.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CustomerCodeExpectedChargeDetail_ImportedCharge : Display.CustomerCodeExpectedChargeDetail_ImportedCharge
	{
		public CustomerCodeExpectedChargeDetail_ImportedCharge()
		{
		}
	}
}
