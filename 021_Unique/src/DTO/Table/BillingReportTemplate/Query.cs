/*
 * Provides GetHelper, which returns a fresh InstanceTableQuery pairing the template row class with
 * its SchemaName column-name source.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BillingReportTemplate
{
	public class Query : CommonTableQuery<DTOBasic>
	{
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
