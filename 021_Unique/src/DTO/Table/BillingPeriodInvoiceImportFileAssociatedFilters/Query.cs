/*
 * Supplies AssociatedFilters query helpers typed by DTOBasic and SchemaName; GetHelper returns a
 * fresh instance on each call, and nothing is cached.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BillingPeriodInvoiceImportFileAssociatedFilters
{
	public class Query : CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			// Create the table wrapper to return.
			var dtoCopy = new InstanceTableQuery<DTOBasic, SchemaName>();

			return dtoCopy;
		}
	}
}
