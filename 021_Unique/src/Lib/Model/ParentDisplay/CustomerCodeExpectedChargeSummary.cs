/*
 * Subclass of Display.CustomerCodeExpectedChargeSummary that adds no members, only the
 * ExplicitColumns and DisplayModel attributes.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CustomerCodeExpectedChargeSummary : Display.CustomerCodeExpectedChargeSummary
	{
		public CustomerCodeExpectedChargeSummary()
		{
		}
	}
}
