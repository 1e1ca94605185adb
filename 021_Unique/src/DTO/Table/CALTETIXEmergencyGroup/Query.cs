using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CALTETIXEmergencyGroup
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper for CALTETIXDevice's sibling table on every call; none is cached.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
