/*
 * Keeps the range view's name and column names as constants, matching the column attributes on
 * DTOBasic.
 */
namespace Unique.DTO.View.BuildingTerminalConnectionPathRange
{
	//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaDef_Summ#Summary: Names of the view and its columns as constants.##
	public class SchemaDef
	{
		/// <summary>
		/// SchemaName.TableOrViewName reads this constant, whereas SchemaName's column methods and
		/// view-name prefix repeat the literals, so a rename must be made in both; const values are
		/// also compiled into calling assemblies.
		/// </summary>
		public const string TableOrViewName = "BuildingTerminalConnectionPathRange";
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
		/// <summary>
		/// The two path number columns are the only names that differ from the path helper view's
		/// set, which has a single Path_Number instead.
		/// </summary>
		public const string FdStartPathNumber = "Start_Path_Number";
		public const string FdEndPathNumber = "End_Path_Number";
	}
}
