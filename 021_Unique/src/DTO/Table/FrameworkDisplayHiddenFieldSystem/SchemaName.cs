/*
 * Returns the FrameworkDisplayHiddenFieldSystem table and column names from instance methods.
 * Passing true prefixes the table, so FnDisplayKey(true) gives
 * "FrameworkDisplayHiddenFieldSystem.DisplayKey".
 */
namespace Unique.DTO.Table.FrameworkDisplayHiddenFieldSystem
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "FrameworkDisplayHiddenFieldSystem";
		}


		public string FnDisplayKey(bool includeTableName=false)
		{
			var value = "DisplayKey";

			if (includeTableName)
			{
				value = "FrameworkDisplayHiddenFieldSystem."+value;
			}
			return value;
		}


		public string FnStandardFieldName(bool includeTableName=false)
		{
			var value = "StandardFieldName";

			if (includeTableName)
			{
				value = "FrameworkDisplayHiddenFieldSystem."+value;
			}
			return value;
		}

	}
}
