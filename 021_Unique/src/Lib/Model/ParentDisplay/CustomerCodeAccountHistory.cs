/*
 * Subclass of Display.CustomerCodeAccountHistory that adds no members, only the ExplicitColumns
 * and DisplayModel attributes.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CustomerCodeAccountHistory : Display.CustomerCodeAccountHistory
	{
		public CustomerCodeAccountHistory()
		{
		}
	}
}
