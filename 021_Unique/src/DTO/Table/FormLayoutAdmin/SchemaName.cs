/*
 * Returns the FormLayoutAdmin table name and its column names from instance methods. Each column
 * method can prefix the name with the table, so joined SQL can refer to the column without
 * ambiguity.
 */
namespace Unique.DTO.Table.FormLayoutAdmin
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "FormLayoutAdmin";
		}


		/// <summary>
		/// For example, FnGUID(true) yields "FormLayoutAdmin.GUID" and FnGUID() yields "GUID".
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
			var value = "GUID";

			if (includeTableName)
			{
				value = "FormLayoutAdmin."+value;
			}
			return value;
		}


		public string FnFormLayoutKey(bool includeTableName=false)
		{
			var value = "FormLayoutKey";

			if (includeTableName)
			{
				value = "FormLayoutAdmin."+value;
			}
			return value;
		}


		public string FnVersion(bool includeTableName=false)
		{
			var value = "Version";

			if (includeTableName)
			{
				value = "FormLayoutAdmin."+value;
			}
			return value;
		}


		public string FnData(bool includeTableName=false)
		{
			var value = "Data";

			if (includeTableName)
			{
				value = "FormLayoutAdmin."+value;
			}
			return value;
		}

	}
}
