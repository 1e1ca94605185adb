using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ProfileNumberPlanAssoc
{
    /// <summary>
    /// This class encapsulates the database operation related to the "ProfileNumberPlanAssoc" table.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a fresh helper on each call, typed with SchemaName so its column names come from
        /// there.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
