/*
 * Query entry point for the switch line parameter table. GetHelper returns a new
 * InstanceTableQuery bound to DTOBasic and SchemaName on every call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CALTETIXSwitchLineParameter
{
    public class Query : CommonTableQuery<DTOBasic> {

        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
