/*
 * Names the table and the nine columns of the bulk import file record, with Fields listing them in
 * declaration order. Its BulkImportProjectGUID column name also appears in the staging tables and
 * the project default tables, and those staging tables carry a BulkImportFileGUID column as well.
 */
using System;

namespace Unique.Lib.Model.Constant
{
	public static class BulkImportFile
	{
		public const string TableName = "BulkImportFile";

		/// <summary>
		/// The nine column names, in the same order as Field. This array is the only one in these
		/// files whose last entry has no trailing comma, and that makes no difference to the array.
		/// </summary>
		public static readonly String[] Fields = new String[]
		{
			Field.GUID,
			Field.BulkImportProjectGUID,
			Field.Import_Project_File_Name,
			Field.Import_Project_Folder_Path,
			Field.SetTemplateGUID,
			Field.Upload_Start_Date_Time,
			Field.Upload_Completion_Date_Time,
			Field.Import_Start_Date_Time,
			Field.Import_Completion_Date_Time
		};

		/// <summary>
		/// Each value is the same text as its identifier.
		/// </summary>
		public static class Field
		{
			public const String GUID = "GUID";
			public const String BulkImportProjectGUID = "BulkImportProjectGUID";
			public const String Import_Project_File_Name = "Import_Project_File_Name";
			public const String Import_Project_Folder_Path = "Import_Project_Folder_Path";
			public const String SetTemplateGUID = "SetTemplateGUID";
			public const String Upload_Start_Date_Time = "Upload_Start_Date_Time";
			public const String Upload_Completion_Date_Time = "Upload_Completion_Date_Time";
			public const String Import_Start_Date_Time = "Import_Start_Date_Time";
			public const String Import_Completion_Date_Time = "Import_Completion_Date_Time";
		}

	}
}
