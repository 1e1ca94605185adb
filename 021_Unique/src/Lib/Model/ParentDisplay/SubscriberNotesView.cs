/*
 * Parent-display counterpart of Display.SubscriberNotesView; every member comes from the base.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SubscriberNotesView : Display.SubscriberNotesView
	{
	}
}
