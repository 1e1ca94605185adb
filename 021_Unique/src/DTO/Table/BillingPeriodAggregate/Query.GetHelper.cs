/*
 * Supplies a query class for BillingPeriodAggregate records and a factory for a new helper bound
 * to its record and SchemaName types.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BillingPeriodAggregate
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() 
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
