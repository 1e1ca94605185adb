/*
 * Gives StandardDirectory rows the shared table query base, and GetHelper returns a new
 * InstanceTableQuery bound to DTOBasic and SchemaName on every call.
 */
using Unique.Utilities.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.BulkImportStandardDirectory
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
