/*
 * Empty parent-display subclass of Display.SubscribersTCOResolved; all columns are inherited.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SubscribersTCOResolved : Display.SubscribersTCOResolved
	{
	}
}
