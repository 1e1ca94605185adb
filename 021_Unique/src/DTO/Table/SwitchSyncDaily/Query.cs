/*
 * Gives access to a query helper for SwitchSyncDaily rows, typed on DTOBasic and SchemaName.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root;
namespace Unique.DTO.Table.SwitchSyncDaily
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Builds a new helper on every call.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
