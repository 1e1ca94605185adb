/*
 * Returns the FrameworkFieldCustomName table and column names from instance methods, optionally
 * table-qualified; for example, FnCustomFieldName(true) gives
 * "FrameworkFieldCustomName.CustomFieldName".
 */
namespace Unique.DTO.Table.FrameworkFieldCustomName
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "FrameworkFieldCustomName";
		}


		public string FnStandardFieldName(bool includeTableName=false)
		{
			var value = "StandardFieldName";

			if (includeTableName)
			{
				value = "FrameworkFieldCustomName."+value;
			}
			return value;
		}


		public string FnCustomFieldName(bool includeTableName=false)
		{
			var value = "CustomFieldName";

			if (includeTableName)
			{
				value = "FrameworkFieldCustomName."+value;
			}
			return value;
		}

	}
}
