/*
 * Supplies a query class for this table's records and a factory for a new helper tied to its
 * SchemaName.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BilledAssignmentAccounts
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() 
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
