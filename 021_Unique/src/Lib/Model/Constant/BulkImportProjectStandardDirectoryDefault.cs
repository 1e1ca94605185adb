/*
 * Holds the name and the nine columns of the per-project standard directory defaults table, with
 * Fields in declaration order. SiteGUID and OrganizationGUID share names with columns of the
 * staging tables. The five Standard_Directory_Miscellaneous columns have no namesake in any
 * staging table here.
 */
using System;

namespace Unique.Lib.Model.Constant
{
	public static class BulkImportProjectStandardDirectoryDefault
	{
		public const string TableName = "BulkImportProjectStandardDirectoryDefault";

		/// <summary>
		/// Lists the nine names in the same order as Field.
		/// </summary>
		public static readonly String[] Fields = new String[]
		{
			Field.GUID,
			Field.BulkImportProjectGUID,
			Field.SiteGUID,
			Field.OrganizationGUID,
			Field.Standard_Directory_Miscellaneous_1,
			Field.Standard_Directory_Miscellaneous_2,
			Field.Standard_Directory_Miscellaneous_3,
			Field.Standard_Directory_Miscellaneous_4,
			Field.Standard_Directory_Miscellaneous_5,
		};

		public static class Field
		{
			public const String GUID = "GUID";
			public const String BulkImportProjectGUID = "BulkImportProjectGUID";
			public const String SiteGUID = "SiteGUID";
			public const String OrganizationGUID = "OrganizationGUID";
			/// <summary>
			/// The five miscellaneous columns are numbered 1 through 5 and sit at Fields indexes 4
			/// through 8.
			/// </summary>
			public const String Standard_Directory_Miscellaneous_1 = "Standard_Directory_Miscellaneous_1";
			public const String Standard_Directory_Miscellaneous_2 = "Standard_Directory_Miscellaneous_2";
			public const String Standard_Directory_Miscellaneous_3 = "Standard_Directory_Miscellaneous_3";
			public const String Standard_Directory_Miscellaneous_4 = "Standard_Directory_Miscellaneous_4";
			public const String Standard_Directory_Miscellaneous_5 = "Standard_Directory_Miscellaneous_5";
		}
	}
}
