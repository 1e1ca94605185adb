/*
 * Lists the ReportConfigurationMain table and its five column names as const strings. They must
 * match the DTOBasic Column attributes and the SchemaName results.
 */
namespace Unique.DTO.Table.ReportConfigurationMain
{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;

	/// <summary>
	/// Table : ReportConfigurationMain
	/// Primary Key  :  [ GUID ]
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "ReportConfigurationMain";
		public const string FdGUID = "GUID";
		public const string FdReportName = "Report_Name";
		public const string FdSystemCategory = "System_Category";
		public const string FdReportSeparationOption = "Report_Separation_Option";
		public const string FdGenerateForPortal = "Generate_For_Portal";
	}
}
