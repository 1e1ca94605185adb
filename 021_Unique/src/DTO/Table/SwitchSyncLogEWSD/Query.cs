/*
 * Exposes a query helper that pairs the SwitchSyncLog_EWSD row type with its SchemaName column
 * provider. Each GetHelper call returns a fresh instance.
 */
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SwitchSyncLogEWSD
{
    public class Query : CommonTableQuery<DTOBasic>
    {

        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
