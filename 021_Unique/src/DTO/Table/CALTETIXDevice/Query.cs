/*
 * Ties the CALTETIXDevice row type to its SchemaName lookups; GetHelper builds a fresh
 * InstanceTableQuery on every call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CALTETIXDevice
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
