/*
 * Empty parent-display subclass of Display.SubscriberPasswordRequirement, with both attributes
 * repeated.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SubscriberPasswordRequirement : Display.SubscriberPasswordRequirement
	{
	}
}
