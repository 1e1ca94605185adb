/*
 * Binds CommonQuery to this namespace's DTOBasic; declares no members of its own.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.BillingPeriodByAccount
{
    public class Query : CommonQuery<DTOBasic>
    {

    }
}
