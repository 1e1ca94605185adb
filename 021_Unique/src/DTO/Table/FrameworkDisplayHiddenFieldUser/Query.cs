/*
 * Binds the FrameworkDisplayHiddenFieldUser DTO to CommonTableQuery, and GetHelper returns a new
 * InstanceTableQuery paired with this table's SchemaName on every call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.FrameworkDisplayHiddenFieldUser;


namespace Unique.DTO.Table.FrameworkDisplayHiddenFieldUser
{
	public class Query : CommonTableQuery<DTOBasic>
	{
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

	}

}
