/*
 * Provides the query entry point for BilledAssignmentSetButtonAssoc rows. GetHelper returns a new
 * InstanceTableQuery typed by this namespace's DTOBasic and SchemaName.
 */
using Unique.CoreBase.Root;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BilledAssignmentSetButtonAssoc {
	public class Query : CommonTableQuery<DTOBasic> {
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	} 
}
