/*
 * Binds the shared CommonQuery base to this namespace's DTOBasic row type.
 */
namespace Unique.DTO.View.ServiceManagerPendingRunRequests
{
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> { }
}
