/*
 * Gives RemedyInterface its table query type. GetHelper returns a fresh InstanceTableQuery on
 * every call, pairing DTOBasic with SchemaName and keeping nothing between calls.
 */
namespace Unique.DTO.Table.RemedyInterface
{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;

	/// <summary>
	/// Table : RemedyInterface
	/// Primary Key  :  [ GUID ]
	/// </summary>
	public class Query : CommonTableQuery<DTOBasic>
	{
          public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
         {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
         }
	}
}
