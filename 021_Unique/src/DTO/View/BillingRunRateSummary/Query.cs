/*
 * Specialises CommonQuery for BillingRunRateSummary rows; it has no members of its own.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.BillingRunRateSummary
{
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
