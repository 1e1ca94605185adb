/*
 * Query helper for CellPhoneType: each GetHelper call returns a new InstanceTableQuery bound to
 * DTOBasic and SchemaName.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CellPhoneType
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() { return new InstanceTableQuery<DTOBasic, SchemaName>(); }
    }
}
