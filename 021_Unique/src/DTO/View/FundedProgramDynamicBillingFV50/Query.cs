/*
 * Binds the shared CommonQuery behaviour to this view's DTOBasic rows.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.FundedProgramDynamicBillingFV50
{
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
