/*
 * Binds the FrameworkDisplayReadOnlyFieldProfile DTO to CommonTableQuery, and GetHelper returns a
 * new InstanceTableQuery paired with this table's SchemaName on every call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.FrameworkDisplayReadOnlyFieldProfile;


namespace Unique.DTO.Table.FrameworkDisplayReadOnlyFieldProfile
{
	public class Query : CommonTableQuery<DTOBasic>
	{
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

	}

}
