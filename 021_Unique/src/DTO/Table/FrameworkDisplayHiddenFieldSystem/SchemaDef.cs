/*
 * Holds the FrameworkDisplayHiddenFieldSystem table name and its two key column names as
 * constants.
 */
namespace Unique.DTO.Table.FrameworkDisplayHiddenFieldSystem
{

	public class SchemaDef
	{
		public const string TableOrViewName = "FrameworkDisplayHiddenFieldSystem";
		public const string FdDisplayKey = "DisplayKey";
		public const string FdStandardFieldName = "StandardFieldName";

	}
}
