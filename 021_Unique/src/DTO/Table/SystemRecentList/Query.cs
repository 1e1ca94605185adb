/*
 * Binds the SystemRecentList row type to the shared table-query base and to its SchemaName helper.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
 

namespace Unique.DTO.Table.SystemRecentList
{

    public class Query : CommonTableQuery<DTOBasic>
    {

        public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
        {
            // Builds a new helper on each call; nothing is cached here.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }



}
