/*
 * Ties DirectoryAlternateName rows to SchemaName; GetHelper returns a new InstanceTableQuery each
 * call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.DirectoryAlternateName {

	public class Query : CommonTableQuery<DTOBasic> {

		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {

			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}

	}

}
