/*
 * Specialises CommonQuery for this view's DTOBasic rows; it adds nothing.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.BillingRunInsufficientFundsDetails
{
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
