/*
 * Query type for OperatorDSNList rows; all behavior is inherited from CommonQuery.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.OperatorDSNList
{
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
