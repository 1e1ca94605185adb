using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ProfileFieldRestriction
{
    /// <summary>
    /// This class encapsulates the database operation related to the "ProfileFieldRestriction" table.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// A new helper per call, bound to SchemaName for the underscored column names.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
