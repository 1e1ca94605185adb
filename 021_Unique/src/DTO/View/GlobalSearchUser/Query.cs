
/*
 * Specializes CommonQuery for this view's DTOBasic rows, adding no members.
 */
using Unique.Lib.NPoco;

using Unique.CoreBase.DTO;

using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.GlobalSearchUser
{
    public class Query : CommonQuery<DTOBasic>
    {

    }
}
