using System;

namespace Unique.DTO.View.BuildingTerminalConnectionPathRange
{
	//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaName_Summ#Summary: Names of the view and its columns, optionally qualified with the view name.##
	public class SchemaName
	{
		//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaName_FnTableOrViewName_Summ#Summary: returns name of the view##
		public string TableOrViewName()
		{
			// The view name is read from SchemaDef, but the prefix in each Fn method below is a
			// separate literal, so renaming the view means changing both.
			return SchemaDef.TableOrViewName;
		}

		//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaName_FnGUID_Summ#Summary: returns column name of `GUID`##
		public string FnGUID(bool includeTableName = false)
		{
			// Returns the bare column name, or with includeTableName the view-qualified one. For
			// example, FnGUID(true) gives "BuildingTerminalConnectionPathRange.GUID". The prefix
			// is unquoted and only resolves where the view is not aliased in the query.
			var ret = "GUID";
			if (includeTableName)
			{
				ret = "BuildingTerminalConnectionPathRange." + ret;
			}

			return ret;
		}
		//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaName_FnBuildingGUID_Summ#Summary: returns column name of `Building GUID`##
		public string FnBuildingGUID(bool includeTableName = false)
		{
			// BuildingGUID is the only key column in this view whose property on DTOBasic is
			// non-nullable. The other key columns may be NULL.
			var ret = "BuildingGUID";
			if (includeTableName)
			{
				ret = "BuildingTerminalConnectionPathRange." + ret;
			}

			return ret;
		}
		//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaName_FnTerminalGUID_Summ#Summary: returns column name of `Terminal GUID`##
		public string FnTerminalGUID(bool includeTableName = false)
		{
			var ret = "TerminalGUID";
			if (includeTableName)
			{
				ret = "BuildingTerminalConnectionPathRange." + ret;
			}

			return ret;
		}
		//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaName_FnConnectionGroupGUID_Summ#Summary: returns column name of `Connection Group GUID`##
		public string FnConnectionGroupGUID(bool includeTableName = false)
		{
			var ret = "ConnectionGroupGUID";
			if (includeTableName)
			{
				ret = "BuildingTerminalConnectionPathRange." + ret;
			}

			return ret;
		}
		//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaName_FnConnectionPathGUID_Summ#Summary: returns column name of `Connection Path GUID`##
		public string FnConnectionPathGUID(bool includeTableName = false)
		{
			var ret = "ConnectionPathGUID";
			if (includeTableName)
			{
				ret = "BuildingTerminalConnectionPathRange." + ret;
			}

			return ret;
		}
		//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaName_FnSite_Summ#Summary: returns column name of `Site`##
		public string FnSite(bool includeTableName = false)
		{
			// This view has no site key column, only the Site text.
			var ret = "Site";
			if (includeTableName)
			{
				ret = "BuildingTerminalConnectionPathRange." + ret;
			}

			return ret;
		}
		//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaName_FnBuildingName_Summ#Summary: returns column name of `Building Name`##
		public string FnBuildingName(bool includeTableName = false)
		{
			var ret = "Building_Name";
			if (includeTableName)
			{
				ret = "BuildingTerminalConnectionPathRange." + ret;
			}

			return ret;
		}
		//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaName_FnBuildingType_Summ#Summary: returns column name of `Building Type`##
		public string FnBuildingType(bool includeTableName = false)
		{
			var ret = "Building_Type";
			if (includeTableName)
			{
				ret = "BuildingTerminalConnectionPathRange." + ret;
			}

			return ret;
		}
		//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaName_FnTerminalName_Summ#Summary: returns column name of `Terminal Name`##
		public string FnTerminalName(bool includeTableName = false)
		{
			var ret = "Terminal_Name";
			if (includeTableName)
			{
				ret = "BuildingTerminalConnectionPathRange." + ret;
			}

			return ret;
		}
		//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaName_FnTerminalType_Summ#Summary: returns column name of `Terminal Type`##
		public string FnTerminalType(bool includeTableName = false)
		{
			var ret = "Terminal_Type";
			if (includeTableName)
			{
				ret = "BuildingTerminalConnectionPathRange." + ret;
			}

			return ret;
		}
		//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaName_FnConnectionName_Summ#Summary: returns column name of `Connection Name`##
		public string FnConnectionName(bool includeTableName = false)
		{
			var ret = "Connection_Name";
			if (includeTableName)
			{
				ret = "BuildingTerminalConnectionPathRange." + ret;
			}

			return ret;
		}
		//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaName_FnConnectionType_Summ#Summary: returns column name of `Connection Type`##
		public string FnConnectionType(bool includeTableName = false)
		{
			var ret = "Connection_Type";
			if (includeTableName)
			{
				ret = "BuildingTerminalConnectionPathRange." + ret;
			}

			return ret;
		}
		//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaName_FnStartPathNumber_Summ#Summary: returns column name of `Start Path Number`##
		public string FnStartPathNumber(bool includeTableName = false)
		{
			// Start_Path_Number and End_Path_Number are the two bounds of a row's range. Both map
			// to nullable ints on DTOBasic, and this class does not check their order.
			var ret = "Start_Path_Number";
			if (includeTableName)
			{
				ret = "BuildingTerminalConnectionPathRange." + ret;
			}

			return ret;
		}
		//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_SchemaName_FnEndPathNumber_Summ#Summary: returns column name of `End Path Number`##
		public string FnEndPathNumber(bool includeTableName = false)
		{
			var ret = "End_Path_Number";
			if (includeTableName)
			{
				ret = "BuildingTerminalConnectionPathRange." + ret;
			}

			return ret;
		}
	}
}
