/*
 * Declares a query type for DTOBasic that gets all its behaviour from CommonQuery.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.ConfSetSyncPrimaryAppExisting
{
    public class Query : CommonQuery<DTOBasic>
    {
        public Query()
        { }
    }
}
