/*
 * Binds the query base to CustomerCodeAccountAssoc rows. GetHelper returns a new helper on each
 * call that pairs DTOBasic with SchemaName.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities.BaseClass;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;
using Unique.CoreBase.DateRange;

namespace Unique.DTO.Table.CustomerCodeAccountAssoc {
public class Query : CommonTableQuery<DTOBasic>
{
	public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
		return new InstanceTableQuery<DTOBasic, SchemaName>();
	}
}
}
