/*
 * Holds the view name and each column name as compile-time constants, written exactly as in the
 * column attributes on DTOBasic.
 */
namespace Unique.DTO.View.BuildingTerminalConnectionPathHelper
{
	//T210_View_BuildingTerminalConnectionPathHelper_DTO_DTO_SchemaDef_Summ#Summary: Names of the view and its columns as constants.##
	public class SchemaDef
	{
		/// <summary>
		/// SchemaName.TableOrViewName returns this constant, but SchemaName's column methods repeat
		/// the literals and the view-name prefix, so a rename must touch both; being const, these
		/// values are also baked into calling assemblies when they are compiled.
		/// </summary>
		public const string TableOrViewName = "BuildingTerminalConnectionPathHelper";
		public const string FdGUID = "GUID";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdTerminalGUID = "TerminalGUID";
		public const string FdConnectionGroupGUID = "ConnectionGroupGUID";
		public const string FdConnectionPathGUID = "ConnectionPathGUID";
		public const string FdSite = "Site";
		public const string FdBuildingName = "Building_Name";
		public const string FdBuildingType = "Building_Type";
		public const string FdTerminalName = "Terminal_Name";
		public const string FdTerminalType = "Terminal_Type";
		public const string FdConnectionName = "Connection_Name";
		public const string FdConnectionType = "Connection_Type";
		public const string FdPathNumber = "Path_Number";
	}
}
