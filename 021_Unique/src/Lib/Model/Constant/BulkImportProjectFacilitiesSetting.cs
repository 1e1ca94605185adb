/*
 * Names the per-project facilities settings table and its 17 columns, with Fields in declaration
 * order. After the first few columns, each Missing_..._Action column is followed by the Default_
 * columns that share its subject. Missing_Building_Action is followed by DefaultBuildingTypeGUID,
 * terminals by Default_Terminal_Name, and connection groups by DefaultConnectionTypeGUID and the
 * start and end path numbers. Missing_Connection_Path_Action and the two separator columns come
 * last.
 */
using System;

namespace Unique.Lib.Model.Constant
{
	public static class BulkImportProjectFacilitiesSetting
	{
		/// <summary>
		/// The table name ends in Settings while the class name does not, so take the name from
		/// this constant.
		/// </summary>
		public const string TableName = "BulkImportProjectFacilitiesSettings";

		/// <summary>
		/// Lists the 17 names in the same order as Field.
		/// </summary>
		public static readonly String[] Fields = new String[]
		{
			Field.GUID,
			Field.BulkImportProjectGUID,
			Field.Connectivity_Import_Option,
			Field.Cross_Direction,
			Field.Missing_Terminal_Path_Assoc_Action,
			Field.Assigned_Connection_Path_Action,
			Field.Missing_Building_Action,
			Field.DefaultBuildingTypeGUID,
			Field.Missing_Terminal_Action,
			Field.Default_Terminal_Name,
			Field.Missing_Connection_Group_Action,
			Field.DefaultConnectionTypeGUID,
			Field.Default_Start_Path_Number,
			Field.Default_End_Path_Number,
			Field.Missing_Connection_Path_Action,
			Field.Group_Separator,
			Field.Path_Separator
		};

		/// <summary>
		/// Each value matches its identifier. Being const, it is compiled into callers.
		/// </summary>
		public static class Field
		{
			public const String GUID = "GUID";
			public const String BulkImportProjectGUID = "BulkImportProjectGUID";
			public const String Connectivity_Import_Option = "Connectivity_Import_Option";
			public const String Cross_Direction = "Cross_Direction";
			public const String Missing_Terminal_Path_Assoc_Action = "Missing_Terminal_Path_Assoc_Action";
			public const String Assigned_Connection_Path_Action = "Assigned_Connection_Path_Action";
			public const String Missing_Building_Action = "Missing_Building_Action";
			/// <summary>
			/// DefaultBuildingTypeGUID and DefaultConnectionTypeGUID have no underscore after
			/// Default, unlike Default_Terminal_Name and the path-number columns.
			/// </summary>
			public const String DefaultBuildingTypeGUID = "DefaultBuildingTypeGUID";
			public const String Missing_Terminal_Action = "Missing_Terminal_Action";
			public const String Default_Terminal_Name = "Default_Terminal_Name";
			public const String Missing_Connection_Group_Action = "Missing_Connection_Group_Action";
			public const String DefaultConnectionTypeGUID = "DefaultConnectionTypeGUID";
			public const String Default_Start_Path_Number = "Default_Start_Path_Number";
			public const String Default_End_Path_Number = "Default_End_Path_Number";
			public const String Missing_Connection_Path_Action = "Missing_Connection_Path_Action";
			/// <summary>
			/// The two separator columns close the list, after Missing_Connection_Path_Action.
			/// </summary>
			public const String Group_Separator = "Group_Separator";
			public const String Path_Separator = "Path_Separator";
		}
	}
}
