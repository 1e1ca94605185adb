/*
 * Parent-display counterpart of Display.SubscriberUnofficialDetail, with no members of its own.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SubscriberUnofficialDetail : Display.SubscriberUnofficialDetail
	{
	}
}
