using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalBalanceCombinedDetail
{
    /// <summary>
    ///     Query object generated from DTO properties (columns of PortalBalanceCombinedDetail)
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
