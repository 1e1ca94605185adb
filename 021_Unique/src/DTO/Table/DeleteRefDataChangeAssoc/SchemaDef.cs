/*
 * Table and key column names of DeleteRefDataChangeAssoc as compile-time constants.
 */
namespace Unique.DTO.Table.DeleteRefDataChangeAssoc {

	public class SchemaDef {
		public const string TableOrViewName = "DeleteRefDataChangeAssoc";
		public const string FdDeleteRefGUID = "DeleteRefGUID";
		public const string FdSystemDataChangeGUID = "SystemDataChangeGUID";
	}

}
