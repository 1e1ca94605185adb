using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ProfileFieldRequired
{
    /// <summary>
    /// This class encapsulates the database operation related to the "ProfileFieldRequired" table.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// A fresh helper on each call, with column names taken from this table's SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
