/*
 * Parent-display counterpart of Display.SubscriberJobDescription, inheriting every column
 * unchanged.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SubscriberJobDescription : Display.SubscriberJobDescription
	{
	}
}
