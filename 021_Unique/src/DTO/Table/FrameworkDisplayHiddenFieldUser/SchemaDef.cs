/*
 * Holds the FrameworkDisplayHiddenFieldUser table name and its three column names as string
 * constants.
 */
namespace Unique.DTO.Table.FrameworkDisplayHiddenFieldUser
{

	public class SchemaDef
	{
		public const string TableOrViewName = "FrameworkDisplayHiddenFieldUser";
		public const string FdDisplayKey = "DisplayKey";
		public const string FdStandardFieldName = "StandardFieldName";
		public const string FdUserGUID = "UserGUID";

	}
}
