/*
 * Binds the shared table query base to DTOBasic; GetHelper returns a new helper typed by
 * SchemaName on each call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.BulkImportCellPhone {
    public class Query : CommonTableQuery<DTOBasic> {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
