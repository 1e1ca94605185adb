/*
 * Binds CommonQuery to this view's DTOBasic, adding no members of its own.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.SwitchSyncNSetMain
{
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
