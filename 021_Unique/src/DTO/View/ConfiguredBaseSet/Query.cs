using Unique.DTO.View.ConfiguredBaseSet;
using Unique.CoreBase;
using Unique.CoreBase.DAO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Message;
using Unique.CoreBase.SecurityCore;
using Unique.CoreBase.Security.DAOPermission;

namespace Unique.DTO.View.ConfiguredBaseSet
{
    /// <summary>
    /// All behavior is inherited from CommonQuery, typed to this view's DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
