/*
 * Hides the inherited GetHelper so this table's Query hands out a new InstanceTableQuery bound to
 * its DTOBasic and SchemaName on each call.
 */
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.AuthorizedApp
{
	public class Query : CommonTableQuery<DTOBasic>
	{
		public new static InstanceTableQuery<DTOBasic,Unique.DTO.Table.AuthorizedApp.SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic,Unique.DTO.Table.AuthorizedApp.SchemaName>();
		}
	} //
} //
