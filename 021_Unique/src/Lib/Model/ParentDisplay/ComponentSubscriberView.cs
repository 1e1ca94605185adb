/*
 * Exposes the Display ComponentSubscriberView model under ParentDisplay, adding no members or
 * child record collections.
 */
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.Lib.Model.ParentDisplay;
using Unique.Lib.Model.Display;
using Unique.Lib.Model;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class ComponentSubscriberView : Unique.Lib.Model.Display.ComponentSubscriberView
	{
	}
}
