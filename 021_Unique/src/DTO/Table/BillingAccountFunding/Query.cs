using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore;

namespace Unique.DTO.Table.BillingAccountFunding
{
	/// <summary>
	/// Query Class to get the BillingAccountFunding table
	/// </summary>
	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Get all functions helper for column/table name strings, these helpers are Unique.DTO.BillingAccountFunding.SchemaName()
		/// </summary>
		/// <returns>Helper for columns and table names</returns>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			// A new helper is created on each call. Its type arguments must stay this namespace's
			// DTOBasic and SchemaName, so both describe BillingAccountFunding.
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
