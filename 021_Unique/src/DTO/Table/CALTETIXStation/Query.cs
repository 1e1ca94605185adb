/*
 * Supplies CALTETIXStation queries. The class inherits CommonTableQuery over DTOBasic, and
 * GetHelper returns a new helper typed with SchemaName on each call.
 */
namespace Unique.DTO.Table.CALTETIXStation
{
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
