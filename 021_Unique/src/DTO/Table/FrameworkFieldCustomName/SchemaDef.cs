/*
 * Holds the FrameworkFieldCustomName table name and its two column names as constants.
 */
namespace Unique.DTO.Table.FrameworkFieldCustomName
{

	public class SchemaDef
	{
		public const string TableOrViewName = "FrameworkFieldCustomName";
		public const string FdStandardFieldName = "StandardFieldName";
		public const string FdCustomFieldName = "CustomFieldName";

	}
}
