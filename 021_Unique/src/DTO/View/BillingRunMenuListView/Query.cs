/*
 * Specialises CommonQuery for BillingRunMenuListView rows; it has no members of its own.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.BillingRunMenuListView
{
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
