/*
 * Empty subclass of Display.SubscriberDirectoryAssoc, re-marked with ExplicitColumns and
 * DisplayModel.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SubscriberDirectoryAssoc : Display.SubscriberDirectoryAssoc
	{
	}
}
