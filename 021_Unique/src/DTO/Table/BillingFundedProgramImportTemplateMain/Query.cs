using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore;

namespace Unique.DTO.Table.BillingFundedProgramImportTemplateMain
{
	/// <summary>
	/// Query Class to get the BillingFundedProgramImportTemplateMain table
	/// </summary>
	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Get all functions helper for column/table name strings, these helpers are Unique.DTO.BillingFundedProgramImportTemplateMain.SchemaName()
		/// </summary>
		/// <returns>Helper for columns and table names</returns>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			// A new helper is built on every call and nothing is cached. The type arguments bind
			// this namespace's DTOBasic and SchemaName, so both describe the same table.
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
