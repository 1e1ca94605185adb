/*
 * Binds CommonQuery to DTOBasic, the BillingFundedAccountYear view row; adds nothing.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.BillingFundedAccountYear
{
    public class Query : CommonQuery<DTOBasic>
    {

    }
}
