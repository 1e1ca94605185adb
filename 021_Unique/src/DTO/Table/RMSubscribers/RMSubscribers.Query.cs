/*
 * Typed query class for RMSubscribers, whose GetHelper returns a new InstanceTableQuery paired
 * with SchemaName on every call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.RMSubscribers
{
	public class Query : CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
