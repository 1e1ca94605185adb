/*
 * Gives the ConfiguredSetDataSync namespace its query type, whose GetHelper builds a new
 * InstanceTableQuery from the DTOBasic and SchemaName types in scope on each call.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ConfiguredSetDataSync
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        static public InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
