/*
 * Subclass of Display.CustomerCodeActiveAccount that adds no members, only the ExplicitColumns and
 * DisplayModel attributes.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CustomerCodeActiveAccount : Display.CustomerCodeActiveAccount
	{
		public CustomerCodeActiveAccount()
		{
		}
	}
}
