/*
 * Binds CommonQuery to DTOBasic, the BillingCycleHistoryDetailList view row; adds nothing.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.BillingCycleHistoryDetailList
{
    public class Query : CommonQuery<DTOBasic>
    {

    }
}
