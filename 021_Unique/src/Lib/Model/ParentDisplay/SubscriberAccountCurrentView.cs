/*
 * Adds nothing to Display.SubscriberAccountCurrentView and serves as its parent-display
 * counterpart.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SubscriberAccountCurrentView : Display.SubscriberAccountCurrentView
	{
	}
}
