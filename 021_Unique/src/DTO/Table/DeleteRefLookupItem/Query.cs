/*
 * Ties DeleteRefLookupItem rows to SchemaName; GetHelper builds a new InstanceTableQuery on each
 * call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.DeleteRefLookupItem {

	public class Query : CommonTableQuery<DTOBasic> {

		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {

			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}

	}

}
