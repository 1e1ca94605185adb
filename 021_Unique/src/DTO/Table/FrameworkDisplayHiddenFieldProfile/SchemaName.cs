/*
 * Returns the FrameworkDisplayHiddenFieldProfile table and column names through instance methods.
 * Each column method can qualify its name with the table, which matters when joining tables that
 * share DisplayKey or StandardFieldName.
 */
namespace Unique.DTO.Table.FrameworkDisplayHiddenFieldProfile
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "FrameworkDisplayHiddenFieldProfile";
		}


		public string FnDisplayKey(bool includeTableName=false)
		{
			var value = "DisplayKey";

			if (includeTableName)
			{
				value = "FrameworkDisplayHiddenFieldProfile."+value;
			}
			return value;
		}


		public string FnStandardFieldName(bool includeTableName=false)
		{
			var value = "StandardFieldName";

			if (includeTableName)
			{
				value = "FrameworkDisplayHiddenFieldProfile."+value;
			}
			return value;
		}


		/// <summary>
		/// FnProfileGUID(true) gives "FrameworkDisplayHiddenFieldProfile.ProfileGUID".
		/// </summary>
		public string FnProfileGUID(bool includeTableName=false)
		{
			var value = "ProfileGUID";

			if (includeTableName)
			{
				value = "FrameworkDisplayHiddenFieldProfile."+value;
			}
			return value;
		}

	}
}
