/*
 * Empty CommonQuery subclass that binds query building to this view's DTOBasic.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.BilledAssignmentImportLookup
{
    public class Query : CommonQuery<DTOBasic>
    {
    }

}
