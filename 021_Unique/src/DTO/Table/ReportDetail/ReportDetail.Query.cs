/*
 * Typed query class for ReportDetail; GetHelper builds a fresh InstanceTableQuery with SchemaName
 * each time it is called.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ReportDetail
{
	public class Query : CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
