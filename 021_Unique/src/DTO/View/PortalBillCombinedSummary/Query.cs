using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalBillCombinedSummary
{
    /// <summary>
    ///     Query object generated from DTO properties (columns of PortalBillCombinedSummary)
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
