/*
 * Empty subclass of Display.SubscriberManagerAssocList that carries ExplicitColumns and
 * DisplayModel.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SubscriberManagerAssocList : Display.SubscriberManagerAssocList
	{
	}
}
