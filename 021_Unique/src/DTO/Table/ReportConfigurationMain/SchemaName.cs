/*
 * Returns the ReportConfigurationMain table name and column names from stateless instance methods,
 * each optionally qualified by the table name. The strings repeat SchemaDef and the DTOBasic
 * attributes, so a renamed column must be changed in all of them.
 */
namespace Unique.DTO.Table.ReportConfigurationMain
{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Lib.NPoco;
	using Unique.Utilities.DTO.Reflection;

	/// <summary>
	/// Table : ReportConfigurationMain
	/// Primary Key  :  [ GUID ]
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "ReportConfigurationMain";
		}

		/// <summary>
		/// Prefixes the table and a dot only when asked: FnReportName() gives Report_Name, and
		/// FnReportName(true) gives ReportConfigurationMain.Report_Name. The other methods work the
		/// same way.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string ret = "GUID";
			if(includeTableName)
			{
				ret = "ReportConfigurationMain." + ret;
			}
			return ret;
		}

		public string FnReportName(bool includeTableName = false)
		{
			string ret = "Report_Name";
			if(includeTableName)
			{
				ret = "ReportConfigurationMain." + ret;
			}
			return ret;
		}

		public string FnSystemCategory(bool includeTableName = false)
		{
			string ret = "System_Category";
			if(includeTableName)
			{
				ret = "ReportConfigurationMain." + ret;
			}
			return ret;
		}

		public string FnReportSeparationOption(bool includeTableName = false)
		{
			string ret = "Report_Separation_Option";
			if(includeTableName)
			{
				ret = "ReportConfigurationMain." + ret;
			}
			return ret;
		}

		public string FnGenerateForPortal(bool includeTableName = false)
		{
			string ret = "Generate_For_Portal";
			if(includeTableName)
			{
				ret = "ReportConfigurationMain." + ret;
			}
			return ret;
		}
	}
}
