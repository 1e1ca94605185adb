/*
 * Binds the shared CommonQuery base to this view's DTOBasic and adds no members.
 */
using Unique.DTO.View.ConfiguredBaseSet;
using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.ConfiguredBaseSet
{
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
