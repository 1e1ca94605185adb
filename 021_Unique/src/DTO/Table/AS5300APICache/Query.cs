/*
 * Hides the inherited GetHelper so calls through Query get a new InstanceTableQuery tied to this
 * table's DTOBasic and SchemaName.
 */
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.AS5300APICache
{
	public class Query : CommonTableQuery<DTOBasic>
	{
		public new static InstanceTableQuery<DTOBasic,Unique.DTO.Table.AS5300APICache.SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic,Unique.DTO.Table.AS5300APICache.SchemaName>();
		}
	} //
} //
