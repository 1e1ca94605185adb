using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore;

namespace Unique.DTO.Table.BillingCycleHistory
{
	/// <summary>
	/// Query Class to get the BillingCycleHistory table
	/// </summary>
	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Get all functions helper for column/table name strings, these helpers are Unique.DTO.BillingCycleHistory.SchemaName()
		/// </summary>
		/// <returns>Helper for columns and table names</returns>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			// A new helper is created on each call. Its type arguments must stay this namespace's
			// DTOBasic and SchemaName, or the column names would come from another table.
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
