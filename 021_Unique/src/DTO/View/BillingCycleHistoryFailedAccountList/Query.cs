/*
 * Binds CommonQuery to DTOBasic, the BillingCycleHistoryFailedAccountList view row; adds nothing.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.BillingCycleHistoryFailedAccountList
{
    public class Query : CommonQuery<DTOBasic>
    {

    }
}
