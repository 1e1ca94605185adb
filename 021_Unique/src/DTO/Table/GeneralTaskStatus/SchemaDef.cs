/*
 * Holds the GeneralTaskStatus table name and its column names, including General_Task_Status, as
 * constants.
 */
namespace Unique.DTO.Table.GeneralTaskStatus
{

	public class SchemaDef
	{
		public const string TableOrViewName = "GeneralTaskStatus";
		public const string FdGUID = "GUID";
		public const string FdGeneralTaskStatus = "General_Task_Status";

	}
}
