/*
 * Names the ResourceManagerMain table and columns; for example, JobTitle maps to column
 * "Job_Title".
 */
namespace Unique.DTO.Table.ResourceManagerMain
{
	public class SchemaDef
	{
		public const string TableOrViewName = "ResourceManagerMain";		
		public const string FdGUID = "GUID";
		public const string FdResourceManager = "Resource_Manager";
		public const string FdJobTitle = "Job_Title";
	}
}
