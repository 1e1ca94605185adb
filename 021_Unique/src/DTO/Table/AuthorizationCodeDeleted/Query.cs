/*
 * Hides the inherited static GetHelper; calling it through this Query type returns a new
 * InstanceTableQuery tied to DTOBasic and SchemaName for AuthorizationCodeDeleted.
 */
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.AuthorizationCodeDeleted
{
	public class Query : CommonTableQuery<DTOBasic>
	{
		public new static InstanceTableQuery<DTOBasic,Unique.DTO.Table.AuthorizationCodeDeleted.SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic,Unique.DTO.Table.AuthorizationCodeDeleted.SchemaName>();
		}
	} //
} //
