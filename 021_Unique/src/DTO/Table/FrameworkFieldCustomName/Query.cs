/*
 * Binds the FrameworkFieldCustomName DTO to CommonTableQuery and returns a new InstanceTableQuery
 * paired with SchemaName on each call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.FrameworkFieldCustomName;


namespace Unique.DTO.Table.FrameworkFieldCustomName
{
	public class Query : CommonTableQuery<DTOBasic>
	{
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

	}

}
