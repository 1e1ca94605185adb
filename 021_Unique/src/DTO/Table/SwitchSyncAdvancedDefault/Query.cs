/*
 * Gives access to a query helper for SwitchSyncAdvancedDefault rows, typed on DTOBasic and
 * SchemaName.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root;
namespace Unique.DTO.Table.SwitchSyncAdvancedDefault
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Each call constructs a new helper; nothing is cached between calls.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
