/*
 * Supplies account status change queries: GetHelper returns a fresh helper typed by the DTO and
 * its column-name class.
 */
using System.Data.SqlClient;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.AccountStatusChangeType
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
