/*
 * Defines Query, a parameterless CommonQuery over DTOBasic for ConfSetSyncOtherPrimaryApp.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.ConfSetSyncOtherPrimaryApp
{
    public class Query : CommonQuery<DTOBasic>
    {
        public Query()
        {
        }


    }
}
