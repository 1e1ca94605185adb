/*
 * Empty parent-display subclass of Display.SupervisingManagerCustomerCodeAssoc that adds no
 * columns or relations.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SupervisingManagerCustomerCodeAssoc : Display.SupervisingManagerCustomerCodeAssoc
	{
	}
}
