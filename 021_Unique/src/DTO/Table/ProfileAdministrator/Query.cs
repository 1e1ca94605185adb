using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ProfileAdministrator
{
    /// <summary>
    /// This class encapsulates the database operation related to the "ProfileAdministrator" table.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper on every call, typed with this table's SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
