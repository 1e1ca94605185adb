using CoreBase = Unique.CoreBase;

namespace Unique.DTO.View.BuildingSiteView
{
	//T210_View_BuildingSiteView_DTO_DTO_SchemaDef_Summ#Summary: Implementation of schema name in data ataccord to view T210_Brivivo_DataBase_Core_Core_DatabaseDesign_Views_BuildingSiteView_View|View is implementation of T210_View_BuildingSiteView,SUMM##
	public partial class SchemaDef
	{
		/// <summary>
		/// Constants are compiled into callers, so a changed value reaches them only after a
		/// rebuild.
		/// </summary>
		public const string TableOrViewName = "BuildingSiteView";
		public const string FdGUID = "GUID";
		public const string FdBuildingName = "Building_Name";
		public const string FdSite = "Site";
		public const string FdSiteGUID = "SiteGUID";
	}	
}
