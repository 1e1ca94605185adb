/*
 * Exposes a query class for this table's DTOBasic rows; GetHelper builds a new InstanceTableQuery
 * tied to DTOBasic and SchemaName on every call.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase;

namespace Unique.DTO.Table.CiscoCommonDeviceConfiguration
{
	public class Query : CommonTableQuery <DTOBasic>
	{
		public static InstanceTableQuery <DTOBasic, SchemaName > GetHelper()
		{
			return new InstanceTableQuery <DTOBasic, SchemaName >();
		}
	}
}
