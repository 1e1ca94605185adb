/*
 * Ties DeleteRefDataChangeAssoc rows to SchemaName; GetHelper creates a new InstanceTableQuery per
 * call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.DeleteRefDataChangeAssoc {

	public class Query : CommonTableQuery<DTOBasic> {

		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {

			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}

	}

}
