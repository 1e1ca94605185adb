/*
 * Binds the AppearanceByUser row type to CommonTableQuery; GetHelper returns a new
 * InstanceTableQuery that pairs the row type with SchemaName on each call.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

using Unique.DTO.Table;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.AppearanceByUser
{
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
