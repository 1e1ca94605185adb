/*
 * Holds the FrameworkDisplayHiddenFieldProfile table name and its three key column names as string
 * constants for building queries.
 */
namespace Unique.DTO.Table.FrameworkDisplayHiddenFieldProfile
{

	public class SchemaDef
	{
		public const string TableOrViewName = "FrameworkDisplayHiddenFieldProfile";
		public const string FdDisplayKey = "DisplayKey";
		public const string FdStandardFieldName = "StandardFieldName";
		public const string FdProfileGUID = "ProfileGUID";

	}
}
