/*
 * Reuses CommonQuery unchanged, typed to this view's DTOBasic rows.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.BillingRunCustomerCodeEmailStatus
{
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
