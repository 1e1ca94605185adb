/*
 * Binds DTOBasic to CommonTableQuery; GetHelper returns a fresh InstanceTableQuery over DTOBasic
 * and SchemaName on every call.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CiscoCommonPhoneProfile
{
    public class Query : CommonTableQuery<DTOBasic>
    {

        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
