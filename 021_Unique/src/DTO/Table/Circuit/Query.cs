/*
 * Ties Circuit rows to the shared query code; GetHelper returns a new helper that pairs DTOBasic
 * with SchemaName on each call.
 */
using Unique.CoreBase.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.Circuit
{
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
}
}
