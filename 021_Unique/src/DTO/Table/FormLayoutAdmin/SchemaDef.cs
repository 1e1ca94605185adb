/*
 * Holds the FormLayoutAdmin table name and its column names as compile-time string constants for
 * query-building code.
 */
namespace Unique.DTO.Table.FormLayoutAdmin
{

	public class SchemaDef
	{
		public const string TableOrViewName = "FormLayoutAdmin";
		public const string FdGUID = "GUID";
		public const string FdFormLayoutKey = "FormLayoutKey";
		public const string FdVersion = "Version";
		public const string FdData = "Data";

	}
}
