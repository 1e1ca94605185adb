/*
 * Binds the shared CommonQuery behaviour to this view's DTOBasic rows.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.AccountBalanceOfficialComplete
{
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
