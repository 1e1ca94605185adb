using System;
using CoreBase = Unique.CoreBase;

namespace Unique.DTO.View.BuildingTerminalFrameList
{
	//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_Summ#Summary: Implementation of schema name in data ataccord to view T210_Brivivo_DataBase_Core_Core_DatabaseDesign_Views_BuildingTerminalFrameList_View|View is implementation of T210_View_BuildingTerminalFrameList,SUMM##
	public class SchemaName 
	{
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnTableOrViewName_Summ#Summary: Table or View Name property of SchemaName class, which gets name of T210_Brivivo_DataBase_Core_Core_DatabaseDesign_Views_BuildingTerminalFrameList_View, Data Transfer View resides in.##
		public string TableOrViewName()
		{
			// The view name is a literal here rather than a constant. It must stay equal to the
			// TableName and TableOrView attributes on DTOBasic, and to the prefix that every Fn
			// method below adds.
			return "BuildingTerminalFrameList";
		}

		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnProperties_Summ#Summary: All these properties return string name of columns of T210_Brivivo_DataBase_Core_Core_DatabaseDesign_Views_BuildingTerminalFrameList_View.##

		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnSite_Summ#Summary: returns column name of `Site`##
		public string FnSite(bool includeTableName = false)
		{
			// Each Fn method returns the column name as the view spells it, which is not the
			// DTOBasic property name. Words are joined by underscores here, so SQL built by hand
			// must use these strings and not the property names.
			var ret = "Site";
			// With includeTableName the name is qualified by the view name and a dot. For example,
			// FnSite(true) gives "BuildingTerminalFrameList.Site". Nothing is quoted or bracketed,
			// so the result only resolves where the view appears in the FROM clause under its own
			// name, not under an alias.
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnBuildingType_Summ#Summary: returns column name of `Building Type`##
		public string FnBuildingType(bool includeTableName = false)
		{
			// Building_Type is the string column. Its key is BuildingTypeGUID, which
			// FnBuildingTypeGUID returns, so pick the one the comparison needs.
			var ret = "Building_Type";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnFrameName_Summ#Summary: returns column name of `Frame Name`##
		public string FnFrameName(bool includeTableName = false)
		{
			var ret = "Frame_Name";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnTerminalName_Summ#Summary: returns column name of `Terminal Name`##
		public string FnTerminalName(bool includeTableName = false)
		{
			var ret = "Terminal_Name";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnTerminalID_Summ#Summary: returns column name of `Terminal ID`##
		public string FnTerminalID(bool includeTableName = false)
		{
			// Terminal_ID maps to a string property on DTOBasic, not a Guid, and is a separate
			// column from GUID.
			var ret = "Terminal_ID";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnTerminalDescription_Summ#Summary: returns column name of `Terminal Description`##
		public string FnTerminalDescription(bool includeTableName = false)
		{
			var ret = "Terminal_Description";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnTerminalType_Summ#Summary: returns column name of `Terminal Type`##
		public string FnTerminalType(bool includeTableName = false)
		{
			var ret = "Terminal_Type";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnGUID_Summ#Summary: returns column name of `GUID`##
		public string FnGUID(bool includeTableName = false)
		{
			// GUID maps to the non-nullable GUID property of DTOBasic.
			var ret = "GUID";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnSiteGUID_Summ#Summary: returns column name of `Site GUID`##
		public string FnSiteGUID(bool includeTableName = false)
		{
			// The key columns are written without an underscore (SiteGUID, BuildingTypeGUID,
			// SwitchGUID), while other multi-word columns use one. No single rule turns a label
			// into its column name.
			var ret = "SiteGUID";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnBuildingName_Summ#Summary: returns column name of `Building Name`##
		public string FnBuildingName(bool includeTableName = false)
		{
			var ret = "Building_Name";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnDirectoryBuildingName_Summ#Summary: returns column name of `Directory Building Name`##
		public string FnDirectoryBuildingName(bool includeTableName = false)
		{
			var ret = "Directory_Building_Name";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnDescription_Summ#Summary: returns column name of `Description`##
		public string FnDescription(bool includeTableName = false)
		{
			var ret = "Description";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnBuildingTypeGUID_Summ#Summary: returns column name of `Building Type GUID`##
		public string FnBuildingTypeGUID(bool includeTableName = false)
		{
			var ret = "BuildingTypeGUID";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnAddressLine1_Summ#Summary: returns column name of `Address Line 1`##
		public string FnAddressLine1(bool includeTableName = false)
		{
			var ret = "Address_Line_1";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnAddressLine2_Summ#Summary: returns column name of `Address Line 2`##
		public string FnAddressLine2(bool includeTableName = false)
		{
			var ret = "Address_Line_2";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnAddressLine3_Summ#Summary: returns column name of `Address Line 3`##
		public string FnAddressLine3(bool includeTableName = false)
		{
			var ret = "Address_Line_3";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnAddressLine4_Summ#Summary: returns column name of `Address Line 4`##
		public string FnAddressLine4(bool includeTableName = false)
		{
			var ret = "Address_Line_4";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnHouseNumber_Summ#Summary: returns column name of `House Number`##
		public string FnHouseNumber(bool includeTableName = false)
		{
			var ret = "House_Number";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnPrefixDirectional_Summ#Summary: returns column name of `Prefix Directional`##
		public string FnPrefixDirectional(bool includeTableName = false)
		{
			var ret = "Prefix_Directional";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnStreetName_Summ#Summary: returns column name of `Street Name`##
		public string FnStreetName(bool includeTableName = false)
		{
			var ret = "Street_Name";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnStreetSuffix_Summ#Summary: returns column name of `Street Suffix`##
		public string FnStreetSuffix(bool includeTableName = false)
		{
			var ret = "Street_Suffix";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnPostDirectional_Summ#Summary: returns column name of `Post Directional`##
		public string FnPostDirectional(bool includeTableName = false)
		{
			var ret = "Post_Directional";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnCity_Summ#Summary: returns column name of `City`##
		public string FnCity(bool includeTableName = false)
		{
			var ret = "City";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnState_Summ#Summary: returns column name of `State`##
		public string FnState(bool includeTableName = false)
		{
			var ret = "State";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnCounty_Summ#Summary: returns column name of `County`##
		public string FnCounty(bool includeTableName = false)
		{
			var ret = "County";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnCountry_Summ#Summary: returns column name of `Country`##
		public string FnCountry(bool includeTableName = false)
		{
			var ret = "Country";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnZIP_Summ#Summary: returns column name of `ZIP`##
		public string FnZIP(bool includeTableName = false)
		{
			var ret = "ZIP";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnAreaorZone_Summ#Summary: returns column name of `Area or Zone`##
		public string FnAreaorZone(bool includeTableName = false)
		{
			// The lower-case "or" is part of the column name as the view spells it, and the
			// AreaorZone property on DTOBasic mirrors it.
			var ret = "Area_or_Zone";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnLatitude_Summ#Summary: returns column name of `Latitude`##
		public string FnLatitude(bool includeTableName = false)
		{
			// Latitude, Longitude and Elevation map to nullable doubles on DTOBasic, so a filter
			// on these columns has to allow for NULL.
			var ret = "Latitude";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnLongitude_Summ#Summary: returns column name of `Longitude`##
		public string FnLongitude(bool includeTableName = false)
		{
			var ret = "Longitude";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnElevation_Summ#Summary: returns column name of `Elevation`##
		public string FnElevation(bool includeTableName = false)
		{
			var ret = "Elevation";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnSwitchGUID_Summ#Summary: returns column name of `Switch GUID`##
		public string FnSwitchGUID(bool includeTableName = false)
		{
			// SwitchGUID is the only nullable key in this view's record class. Under standard SQL,
			// an equality test against it leaves out rows where it is NULL.
			var ret = "SwitchGUID";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnBuildingMisc1_Summ#Summary: returns column name of `Building Misc 1`##
		public string FnBuildingMisc1(bool includeTableName = false)
		{
			// The Building_Misc columns run from 1 to 5, each with its own method in the same
			// pattern.
			var ret = "Building_Misc_1";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnBuildingMisc2_Summ#Summary: returns column name of `Building Misc 2`##
		public string FnBuildingMisc2(bool includeTableName = false)
		{
			var ret = "Building_Misc_2";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnBuildingMisc3_Summ#Summary: returns column name of `Building Misc 3`##
		public string FnBuildingMisc3(bool includeTableName = false)
		{
			var ret = "Building_Misc_3";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnBuildingMisc4_Summ#Summary: returns column name of `Building Misc 4`##
		public string FnBuildingMisc4(bool includeTableName = false)
		{
			var ret = "Building_Misc_4";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
		//T210_View_BuildingTerminalFrameList_DTO_DTO_SchemaName_FnBuildingMisc5_Summ#Summary: returns column name of `Building Misc 5`##
		public string FnBuildingMisc5(bool includeTableName = false)
		{
			var ret = "Building_Misc_5";
			if (includeTableName)
			{
				ret = "BuildingTerminalFrameList." + ret;
			}
					
			return ret;
		}
	}
}
