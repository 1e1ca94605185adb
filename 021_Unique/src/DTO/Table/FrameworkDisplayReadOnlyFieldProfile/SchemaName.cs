/*
 * Returns the FrameworkDisplayReadOnlyFieldProfile table and column names through instance
 * methods. Each column method can qualify its name with the table, so FnProfileGUID(true) gives
 * "FrameworkDisplayReadOnlyFieldProfile.ProfileGUID".
 */
namespace Unique.DTO.Table.FrameworkDisplayReadOnlyFieldProfile
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "FrameworkDisplayReadOnlyFieldProfile";
		}


		public string FnDisplayKey(bool includeTableName=false)
		{
			var value = "DisplayKey";

			if (includeTableName)
			{
				value = "FrameworkDisplayReadOnlyFieldProfile."+value;
			}
			return value;
		}


		public string FnStandardFieldName(bool includeTableName=false)
		{
			var value = "StandardFieldName";

			if (includeTableName)
			{
				value = "FrameworkDisplayReadOnlyFieldProfile."+value;
			}
			return value;
		}


		public string FnProfileGUID(bool includeTableName=false)
		{
			var value = "ProfileGUID";

			if (includeTableName)
			{
				value = "FrameworkDisplayReadOnlyFieldProfile."+value;
			}
			return value;
		}

	}
}
