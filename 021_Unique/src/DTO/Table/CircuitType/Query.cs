/*
 * Query helper for CircuitType: each GetHelper call returns a new InstanceTableQuery bound to
 * DTOBasic and SchemaName.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CircuitType
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() { return new InstanceTableQuery<DTOBasic, SchemaName>(); }
    }
}
