using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalBilledDateOrgAggregate
{
    /// <summary>
    ///     Query object generated from DTO properties (columns of PortalBilledDateOrgAggregate)
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
