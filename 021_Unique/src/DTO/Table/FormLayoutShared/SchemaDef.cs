/*
 * Holds the FormLayoutShared table and column names as constants; FdLayoutName carries the column
 * name Layout_Name, not the property name.
 */
namespace Unique.DTO.Table.FormLayoutShared
{

	public class SchemaDef
	{
		public const string TableOrViewName = "FormLayoutShared";
		public const string FdGUID = "GUID";
		public const string FdFormLayoutKey = "FormLayoutKey";
		public const string FdLayoutName = "Layout_Name";
		public const string FdVersion = "Version";
		public const string FdData = "Data";

	}
}
