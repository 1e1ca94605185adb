/*
 * Returns the FrameworkDisplayReadOnlyFieldUser table and column names from instance methods. Each
 * column method can prefix the table for joined queries, so FnDisplayKey(true) gives
 * "FrameworkDisplayReadOnlyFieldUser.DisplayKey".
 */
namespace Unique.DTO.Table.FrameworkDisplayReadOnlyFieldUser
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "FrameworkDisplayReadOnlyFieldUser";
		}


		public string FnDisplayKey(bool includeTableName=false)
		{
			var value = "DisplayKey";

			if (includeTableName)
			{
				value = "FrameworkDisplayReadOnlyFieldUser."+value;
			}
			return value;
		}


		public string FnStandardFieldName(bool includeTableName=false)
		{
			var value = "StandardFieldName";

			if (includeTableName)
			{
				value = "FrameworkDisplayReadOnlyFieldUser."+value;
			}
			return value;
		}


		public string FnUserGUID(bool includeTableName=false)
		{
			var value = "UserGUID";

			if (includeTableName)
			{
				value = "FrameworkDisplayReadOnlyFieldUser."+value;
			}
			return value;
		}

	}
}
