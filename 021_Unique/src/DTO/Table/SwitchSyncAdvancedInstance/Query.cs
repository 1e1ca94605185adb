/*
 * Gives access to a query helper for SwitchSyncAdvancedInstance rows, typed on DTOBasic and
 * SchemaName.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root;
namespace Unique.DTO.Table.SwitchSyncAdvancedInstance
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Each call returns a newly constructed helper object.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
