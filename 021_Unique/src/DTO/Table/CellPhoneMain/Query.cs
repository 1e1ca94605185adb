
/*
 * Gives CellPhoneMain a query class based on CommonTableQuery<DTOBasic>. Its GetHelper returns a
 * new InstanceTableQuery pairing DTOBasic with SchemaName on every call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CellPhoneMain
{
	/// <summary>
	/// Query class for table <CellPhoneMain>
	/// </summary>
	public class Query : CommonTableQuery<DTOBasic>
	{
		#region static Methods
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
		#endregion


	}
}
