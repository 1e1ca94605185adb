/*
 * Gives PhoneBookSearchCriteria a GetHelper that returns a new InstanceTableQuery typed by
 * DTOBasic and SchemaName on each call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
namespace Unique.DTO.Table.PhoneBookSearchCriteria {
	public class Query : CommonTableQuery<DTOBasic> {
		public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper() { return new InstanceTableQuery<DTOBasic,SchemaName>(); }
	}
}
