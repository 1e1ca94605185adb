using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.OrganizationPathWithAccounts
{
    /// <summary>
    /// Binds the shared CommonQuery type to this view's DTOBasic rows, adding nothing.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
