/*
 * Binds CommonQuery to DTOBasic, adding no members of its own.
 */
namespace Unique.DTO.View.CircuitList
{
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
