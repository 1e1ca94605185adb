/*
 * Subclass of Display.CustomerCodeExpectedChargeDetail_ImportedCall that adds no members, only the
 * ExplicitColumns and DisplayModel attributes.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CustomerCodeExpectedChargeDetail_ImportedCall : Display.CustomerCodeExpectedChargeDetail_ImportedCall
	{
		public CustomerCodeExpectedChargeDetail_ImportedCall()
		{
		}
	}
}
