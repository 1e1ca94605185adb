/*
 * Declares the ConfiguredSetDataSyncView query type, whose behaviour comes entirely from
 * CommonQuery<DTOBasic>.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConfiguredSetDataSyncView
{
    public class Query : CommonQuery<DTOBasic>
    {

        public Query()
        {
        }
    }
}
