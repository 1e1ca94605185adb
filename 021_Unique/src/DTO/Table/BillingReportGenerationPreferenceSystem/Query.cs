/*
 * Supplies BillingReportGenerationPreferenceSystem query helpers typed by DTOBasic and SchemaName;
 * GetHelper builds a new instance on each call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BillingReportGenerationPreferenceSystem
{
    public  class Query : CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			// Create the table wrapper to return.
			var dtoCopy = new InstanceTableQuery<DTOBasic, SchemaName>();

			return dtoCopy;
		}
	}
}
