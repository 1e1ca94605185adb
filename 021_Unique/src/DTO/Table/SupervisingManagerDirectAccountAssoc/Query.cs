/*
 * Binds SupervisingManagerDirectAccountAssoc rows, which link a manager GUID to an account GUID,
 * to the common query base.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.Table.SupervisingManagerDirectAccountAssoc
{
    public partial class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Each call returns a fresh helper paired with SchemaName.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
