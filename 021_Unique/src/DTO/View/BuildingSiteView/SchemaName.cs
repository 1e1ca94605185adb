using CoreBase = Unique.CoreBase;

namespace Unique.DTO.View.BuildingSiteView
{
	//T210_View_BuildingSiteView_DTO_DTO_SchemaName_Summ#Summary: Implementation of schema name in data ataccord to view T210_Brivivo_DataBase_Core_Core_DatabaseDesign_Views_BuildingSiteView_View|View is implementation of T210_View_BuildingSiteView,SUMM##
	public partial class SchemaName 
	{
		//T210_View_BuildingSiteView_DTO_DTO_SchemaName_FnTableOrViewName_Summ#Summary: Table or View Name property of SchemaName class, which gets name of T210_Brivivo_DataBase_Core_Core_DatabaseDesign_Views_BuildingSiteView_View, Data Transfer View resides in.##
		public string TableOrViewName()
		{
			// The view name comes from SchemaDef, but the "BuildingSiteView." prefix in each Fn
			// method is its own literal and must match it.
			return SchemaDef.TableOrViewName;
		}

		//T210_View_BuildingSiteView_DTO_DTO_SchemaName_FnProperties_Summ#Summary: All these properties return string name of columns of T210_Brivivo_DataBase_Core_Core_DatabaseDesign_Views_BuildingSiteView_View.##

		//T210_View_BuildingSiteView_DTO_DTO_SchemaName_FnGUID_Summ#Summary: returns column name of `GUID`##
		public string FnGUID(bool includeTableName = false)
		{
			// For example, FnGUID(true) gives "BuildingSiteView.GUID". The prefix is unquoted and
			// only resolves where the view is not aliased.
			var ret = "GUID";
			if (includeTableName)
			{
				ret = "BuildingSiteView." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingSiteView_DTO_DTO_SchemaName_FnBuildingName_Summ#Summary: returns column name of `Building Name`##
		public string FnBuildingName(bool includeTableName = false)
		{
			var ret = "Building_Name";
			if (includeTableName)
			{
				ret = "BuildingSiteView." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingSiteView_DTO_DTO_SchemaName_FnSite_Summ#Summary: returns column name of `Site`##
		public string FnSite(bool includeTableName = false)
		{
			var ret = "Site";
			if (includeTableName)
			{
				ret = "BuildingSiteView." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingSiteView_DTO_DTO_SchemaName_FnSiteGUID_Summ#Summary: returns column name of `Site GUID`##
		public string FnSiteGUID(bool includeTableName = false)
		{
			// SiteGUID is written without an underscore, unlike Building_Name.
			var ret = "SiteGUID";
			if (includeTableName)
			{
				ret = "BuildingSiteView." + ret;
			}
					
			return ret;
		}
	}
}
