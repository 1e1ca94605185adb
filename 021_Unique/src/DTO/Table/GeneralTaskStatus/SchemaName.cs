/*
 * Returns the GeneralTaskStatus table and column names from instance methods;
 * FnGeneralTaskStatus(true) gives "GeneralTaskStatus.General_Task_Status".
 */
namespace Unique.DTO.Table.GeneralTaskStatus
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "GeneralTaskStatus";
		}


		public string FnGUID(bool includeTableName=false)
		{
			var value = "GUID";

			if (includeTableName)
			{
				value = "GeneralTaskStatus."+value;
			}
			return value;
		}


		public string FnGeneralTaskStatus(bool includeTableName=false)
		{
			var value = "General_Task_Status";

			if (includeTableName)
			{
				value = "GeneralTaskStatus."+value;
			}
			return value;
		}

	}
}
