/*
 * Names the bulk import project table and its six columns, with Fields in declaration order.
 * Import_Process_Notes has the same name as a column in each staging table.
 */
using System;

namespace Unique.Lib.Model.Constant
{
	public static class BulkImportProject
	{
		public const string TableName = "BulkImportProject";

		/// <summary>
		/// Lists the six column names in the same order as Field.
		/// </summary>
		public static readonly String[] Fields = new String[]
		{
			Field.GUID,
			Field.Import_Project_Identifier,
			Field.Import_Type,
			Field.Existing_Record_Action,
			Field.Import_Project_Creation_Date_Time,
			Field.Import_Process_Notes,
		};

		public static class Field
		{
			public const String GUID = "GUID";
			public const String Import_Project_Identifier = "Import_Project_Identifier";
			public const String Import_Type = "Import_Type";
			public const String Existing_Record_Action = "Existing_Record_Action";
			public const String Import_Project_Creation_Date_Time = "Import_Project_Creation_Date_Time";
			public const String Import_Process_Notes = "Import_Process_Notes";
		}
	}
}
