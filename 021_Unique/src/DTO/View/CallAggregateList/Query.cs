/*
 * Ties the shared CommonQuery to the CallAggregateList DTOBasic and defines no members.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;



namespace Unique.DTO.View.CallAggregateList
{
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
