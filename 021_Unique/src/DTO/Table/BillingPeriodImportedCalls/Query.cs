/*
 * Gives typed queries over BillingPeriodImportedCalls rows through CommonTableQuery<DTOBasic>;
 * GetHelper returns a new InstanceTableQuery for DTOBasic and SchemaName on every call.
 */
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root;
using Unique.CoreBase.DTO.Reflection;
using System.Linq.Expressions;

namespace Unique.DTO.Table.BillingPeriodImportedCalls
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
