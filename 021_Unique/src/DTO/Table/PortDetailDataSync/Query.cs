/*
 * Exposes PortDetailDataSync queries through CommonTableQuery, and GetHelper returns a new
 * InstanceTableQuery paired with SchemaName on every call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.PortDetailDataSync
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
