/*
 * Binds the device information group DTOBasic to CommonTableQuery; GetHelper creates a new
 * InstanceTableQuery over DTOBasic and SchemaName each call.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CiscoDeviceInformationGroup
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
