/*
 * GetHelper builds a new InstanceTableQuery that ties DTOBasic to SchemaName on every call;
 * nothing is cached.
 */
using Unique.Utilities;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SetMainScriptHistoryAssoc {
public class Query : CommonTableQuery<DTOBasic>
{
	public static InstanceTableQuery< DTOBasic, SchemaName > GetHelper()
	{
		return new InstanceTableQuery< DTOBasic, SchemaName >();
	}
}
}
