/*
 * Supplies the SwitchSyncRequestAssoc query class, whose GetHelper returns a new
 * InstanceTableQuery over DTOBasic and SchemaName on each call.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;

using Unique.Lib.NPoco;
namespace Unique.DTO.Table.SwitchSyncRequestAssoc
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
