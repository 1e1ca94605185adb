using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.DTO.View.WorkProjectWithManagerRefTCO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.WorkProjectWithManagerRefTCO
{
    /// <summary>
    /// Query implementation for the DTO.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {

    }
}
