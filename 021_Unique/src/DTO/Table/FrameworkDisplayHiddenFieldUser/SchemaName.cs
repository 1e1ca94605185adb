/*
 * Returns the FrameworkDisplayHiddenFieldUser table and column names from instance methods. Each
 * column method can prefix the table for joined queries, so FnUserGUID(true) gives
 * "FrameworkDisplayHiddenFieldUser.UserGUID".
 */
namespace Unique.DTO.Table.FrameworkDisplayHiddenFieldUser
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "FrameworkDisplayHiddenFieldUser";
		}


		public string FnDisplayKey(bool includeTableName=false)
		{
			var value = "DisplayKey";

			if (includeTableName)
			{
				value = "FrameworkDisplayHiddenFieldUser."+value;
			}
			return value;
		}


		public string FnStandardFieldName(bool includeTableName=false)
		{
			var value = "StandardFieldName";

			if (includeTableName)
			{
				value = "FrameworkDisplayHiddenFieldUser."+value;
			}
			return value;
		}


		public string FnUserGUID(bool includeTableName=false)
		{
			var value = "UserGUID";

			if (includeTableName)
			{
				value = "FrameworkDisplayHiddenFieldUser."+value;
			}
			return value;
		}

	}
}
