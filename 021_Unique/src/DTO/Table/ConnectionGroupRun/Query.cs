/*
 * Ties ConnectionGroupRun to the shared query base. GetHelper returns a new InstanceTableQuery
 * over this namespace's DTOBasic and SchemaName on each call.
 */
namespace Unique.DTO.Table.ConnectionGroupRun
{
    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {

        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }

}
