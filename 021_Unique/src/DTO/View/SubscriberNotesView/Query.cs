/*
 * Binds the generic CommonQuery base to this view's DTOBasic; adds nothing.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.View.SubscriberNotesView
{
	public class Query: CommonQuery<DTOBasic> 
	{ 
	}
}
