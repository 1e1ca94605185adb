/*
 * Subclass of Display.CustomerCodeTCORelationship that adds no members, only the ExplicitColumns
 * and DisplayModel attributes.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CustomerCodeTCORelationship : Display.CustomerCodeTCORelationship
	{
		public CustomerCodeTCORelationship()
		{
		}
	}
}
