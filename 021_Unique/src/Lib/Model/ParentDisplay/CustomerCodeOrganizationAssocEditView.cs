/*
 * Subclass of Display.CustomerCodeOrganizationAssocEditView that adds no members, only the
 * ExplicitColumns and DisplayModel attributes.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CustomerCodeOrganizationAssocEditView : Display.CustomerCodeOrganizationAssocEditView
	{
		public CustomerCodeOrganizationAssocEditView()
		{
		}
	}
}
