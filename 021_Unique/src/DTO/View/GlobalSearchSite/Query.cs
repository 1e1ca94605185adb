/*
 * Gives GlobalSearchSite rows their own query type by closing CommonQuery over DTOBasic.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.GlobalSearchSite
{
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
