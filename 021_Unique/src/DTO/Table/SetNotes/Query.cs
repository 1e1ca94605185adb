/*
 * GetHelper creates a new InstanceTableQuery over the SetNotes DTOBasic and SchemaName on each
 * call.
 */
using Unique.Utilities;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SetNotes {
public class Query : CommonTableQuery<DTOBasic>
{
	public static InstanceTableQuery< DTOBasic, SchemaName > GetHelper()
	{
		return new InstanceTableQuery< DTOBasic, SchemaName >();
	}
}
}
