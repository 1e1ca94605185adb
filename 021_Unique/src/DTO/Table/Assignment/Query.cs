/*
 * GetHelper hides the inherited static one and builds a new InstanceTableQuery for DTOBasic and
 * this table's SchemaName on every call.
 */
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.Assignment
{
	public class Query : CommonTableQuery<DTOBasic>
	{
		public new static InstanceTableQuery<DTOBasic,Unique.DTO.Table.Assignment.SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic,Unique.DTO.Table.Assignment.SchemaName>();
		}
	} //
} //
