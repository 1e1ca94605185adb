/*
 * Returns the FormLayoutShared table and column names from instance methods. Each column method
 * can prefix its name with the table for joined queries, and the strings match SchemaDef and the
 * DTO's column attributes.
 */
namespace Unique.DTO.Table.FormLayoutShared
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "FormLayoutShared";
		}


		/// <summary>
		/// With includeTableName left at its default of false, only the bare column name is
		/// returned.
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
			var value = "GUID";

			if (includeTableName)
			{
				value = "FormLayoutShared."+value;
			}
			return value;
		}


		public string FnFormLayoutKey(bool includeTableName=false)
		{
			var value = "FormLayoutKey";

			if (includeTableName)
			{
				value = "FormLayoutShared."+value;
			}
			return value;
		}


		/// <summary>
		/// Returns the column name Layout_Name, so FnLayoutName(true) gives
		/// "FormLayoutShared.Layout_Name".
		/// </summary>
		public string FnLayoutName(bool includeTableName=false)
		{
			var value = "Layout_Name";

			if (includeTableName)
			{
				value = "FormLayoutShared."+value;
			}
			return value;
		}


		public string FnVersion(bool includeTableName=false)
		{
			var value = "Version";

			if (includeTableName)
			{
				value = "FormLayoutShared."+value;
			}
			return value;
		}


		public string FnData(bool includeTableName=false)
		{
			var value = "Data";

			if (includeTableName)
			{
				value = "FormLayoutShared."+value;
			}
			return value;
		}

	}
}
