using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.Lib.NPoco.FluentMappings;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco.DatabaseTypes;
using Unique.CoreBase.DTO.DAOCore;
using Unique.CoreBase.DTO.DataSetEditor;

namespace Unique.DTO.View.ConfiguredSetDataSyncView
{
    /// <summary>
    /// Query over DTOBasic that adds no members or setup beyond CommonQuery.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {

        public Query()
        {
        }
    }
}
