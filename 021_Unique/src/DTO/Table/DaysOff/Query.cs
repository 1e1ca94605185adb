/*
 * Ties DaysOff rows to SchemaName; GetHelper returns a new InstanceTableQuery on every call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.DaysOff {

	public class Query : CommonTableQuery<DTOBasic> {

		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {

			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}

	}

}
