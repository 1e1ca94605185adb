using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ProfileDisplayField
{
    /// <summary>
    /// This class encapsulates the database operation related to the "ProfileDisplayField" table.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// A new helper per call, bound to SchemaName so names come out underscored.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
