/*
 * Binds CommonQuery to this view's DTOBasic row type and adds no members of its own.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.DirectoryNumberBySwitchForVoIp
{
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }
}
