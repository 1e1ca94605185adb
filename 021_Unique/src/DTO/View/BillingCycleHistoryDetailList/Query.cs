using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.EnumCore;
using static Unique.CoreBase.Root.DAOCore.DAODataCommand.DAODataCommand;

namespace Unique.DTO.View.BillingCycleHistoryDetailList
{
    /// <summary>
    /// No members; queries use the DTOBasic columns, whose totals may be null.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {

    }
}
