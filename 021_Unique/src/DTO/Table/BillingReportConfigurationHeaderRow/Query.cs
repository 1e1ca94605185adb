/*
 * Binds this table's DTOBasic to CommonTableQuery's shared members; GetHelper returns a new
 * InstanceTableQuery paired with SchemaName on every call.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BillingReportConfigurationHeaderRow
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
