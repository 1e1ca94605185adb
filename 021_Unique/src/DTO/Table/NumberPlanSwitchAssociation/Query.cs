/*
 * Each GetHelper call returns a new query helper typed to NumberPlanSwitchAssociation rows and
 * their SchemaName column lookups.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.NumberPlanSwitchAssociation
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
