/*
 * Marks the Display organization account view as a display model and adds nothing.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PublicOrganizationAccountView : Display.PublicOrganizationAccountView
	{
	}
}
