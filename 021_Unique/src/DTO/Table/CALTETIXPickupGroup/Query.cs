/*
 * Gives CALTETIXPickupGroup the shared table queries over DTOBasic, and GetHelper builds a new
 * instance query that takes its column names from SchemaName.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System.Data.Common;


namespace Unique.DTO.Table.CALTETIXPickupGroup
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
        
    }
}
