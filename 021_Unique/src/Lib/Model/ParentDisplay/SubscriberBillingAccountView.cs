/*
 * Parent-display counterpart of Display.SubscriberBillingAccountView; all columns come from the
 * base.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SubscriberBillingAccountView : Display.SubscriberBillingAccountView
	{
	}
}
