/*
 * Holds the name and the 11 columns of the per-project standard set defaults table, with Fields
 * listing them in declaration order. SiteGUID and OrganizationGUID also share names with
 * staging-table columns.
 */
using System;

namespace Unique.Lib.Model.Constant
{
	/// <summary>
	/// Per-project defaults for standard sets. StandardSetTemplateGUID has the same column name as
	/// in the Cisco and CALTETIX3C staging tables. SwitchGUID has no column in those tables.
	/// </summary>
	public static class BulkImportProjectStandardSetDefault
	{
		/// <summary>
		/// The table name equals the class name.
		/// </summary>
		public const string TableName = "BulkImportProjectStandardSetDefault";

		/// <summary>
		/// All 11 names, in Field order. Standard_Set_Miscellaneous_n is at index n + 5, so the
		/// fifth one is last, at 10.
		/// </summary>
		public static readonly String[] Fields = new String[]
		{
			Field.GUID,
			Field.BulkImportProjectGUID,
			Field.SwitchGUID,
			Field.StandardSetTemplateGUID,
			Field.SiteGUID,
			Field.OrganizationGUID,
			Field.Standard_Set_Miscellaneous_1,
			Field.Standard_Set_Miscellaneous_2,
			Field.Standard_Set_Miscellaneous_3,
			Field.Standard_Set_Miscellaneous_4,
			Field.Standard_Set_Miscellaneous_5,
		};

		/// <summary>
		/// Each value matches its identifier. Being const, the values are compiled into any caller.
		/// </summary>
		public static class Field
		{
			public const String GUID = "GUID";
			public const String BulkImportProjectGUID = "BulkImportProjectGUID";
			public const String SwitchGUID = "SwitchGUID";
			public const String StandardSetTemplateGUID = "StandardSetTemplateGUID";
			public const String SiteGUID = "SiteGUID";
			public const String OrganizationGUID = "OrganizationGUID";
			/// <summary>
			/// These five columns are numbered 1 through 5, like the directory defaults table, but
			/// their names start Standard_Set_ rather than Standard_Directory_.
			/// </summary>
			public const String Standard_Set_Miscellaneous_1 = "Standard_Set_Miscellaneous_1";
			public const String Standard_Set_Miscellaneous_2 = "Standard_Set_Miscellaneous_2";
			public const String Standard_Set_Miscellaneous_3 = "Standard_Set_Miscellaneous_3";
			public const String Standard_Set_Miscellaneous_4 = "Standard_Set_Miscellaneous_4";
			public const String Standard_Set_Miscellaneous_5 = "Standard_Set_Miscellaneous_5";
		}
	}
}
