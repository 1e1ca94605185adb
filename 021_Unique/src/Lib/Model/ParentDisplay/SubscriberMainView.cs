/*
 * Parent-display counterpart of Display.SubscriberMainView, with no added members.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SubscriberMainView : Display.SubscriberMainView
	{
	}
}
