using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ProfileDisplayGroup
{
    /// <summary>
    /// This class encapsulates the database operation related to the "ProfileDisplayGroup" table.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper each call, bound to this table's SchemaName column names.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
