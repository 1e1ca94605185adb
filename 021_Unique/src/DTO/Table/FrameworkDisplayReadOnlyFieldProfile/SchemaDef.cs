/*
 * Holds the FrameworkDisplayReadOnlyFieldProfile table name and its three column names as string
 * constants for queries.
 */
namespace Unique.DTO.Table.FrameworkDisplayReadOnlyFieldProfile
{

	public class SchemaDef
	{
		public const string TableOrViewName = "FrameworkDisplayReadOnlyFieldProfile";
		public const string FdDisplayKey = "DisplayKey";
		public const string FdStandardFieldName = "StandardFieldName";
		public const string FdProfileGUID = "ProfileGUID";

	}
}
