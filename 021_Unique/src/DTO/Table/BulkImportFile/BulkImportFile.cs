/*
 * Supplies the column names of the BulkImportFile table in two forms. SchemaDef holds them as
 * compile-time string constants, which can be used in attributes and switch cases. SchemaName
 * returns the same names from instance methods that can also prefix the table name for qualified
 * SQL references. The two sets are kept in step by hand, so a renamed column has to be changed in
 * both the constant and the matching method.
 */
namespace Unique.DTO.Table.BulkImportFile
{
	 /// <summary>
	 /// Each Fd constant is inlined into callers at compile time, so a change here reaches only the
	 /// assemblies that are rebuilt against it.
	 /// </summary>
	 public class SchemaDef
	 {
        public const string TableOrViewName = "BulkImportFile";

		public const string FdGUID = "GUID";
		public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";
		public const string FdImportProjectFileName = "Import_Project_File_Name";
		public const string FdImportProjectFolderPath = "Import_Project_Folder_Path";
		public const string FdSetTemplateGUID = "SetTemplateGUID";
		public const string FdUploadStartDateTime = "Upload_Start_Date_Time";
		public const string FdUploadCompletionDateTime = "Upload_Completion_Date_Time";
		public const string FdImportStartDateTime = "Import_Start_Date_Time";
		public const string FdImportCompletionDateTime = "Import_Completion_Date_Time";
	 }

	// Must use a centralized declaration of the schema below in the application layer in DAO, etc, to
	// ensure usages of the signatures of AddDTO etc are in sync with the intended schema
	public class SchemaName
	{
		/// <summary>
		/// The qualifying methods below repeat this literal rather than calling this method, so a
		/// table rename has to be applied to each of them as well.
		/// </summary>
		public string TableOrViewName()  { return "BulkImportFile"; }

		/// <summary>
		/// With includeTableName true the result is "BulkImportFile.GUID", and with the default
		/// false it is the bare "GUID". The class keeps no state, so any instance yields the same
		/// strings.
		/// </summary>
		public string FnGUID(bool includeTableName = false)  
		{ 
			string ret = "GUID";

			if (includeTableName)
			{
				ret = "BulkImportFile" + "." + ret;
			}

			return ret;
		}
		public string FnBulkImportProjectGUID(bool includeTableName = false)  
		{ 
			string ret = "BulkImportProjectGUID";

			if (includeTableName)
			{
				ret = "BulkImportFile" + "." + ret;
			}

			return ret;
		}
		public string FnImportProjectFileName(bool includeTableName = false)  
		{ 
			string ret = "Import_Project_File_Name";

			if (includeTableName)
			{
				ret = "BulkImportFile" + "." + ret;
			}

			return ret;
		}
		public string FnImportProjectFolderPath(bool includeTableName = false)  
		{ 
			string ret = "Import_Project_Folder_Path";

			if (includeTableName)
			{
				ret = "BulkImportFile" + "." + ret;
			}

			return ret;
		}
		public string FnSetTemplateGUID(bool includeTableName = false)  
		{ 
			string ret = "SetTemplateGUID";

			if (includeTableName)
			{
				ret = "BulkImportFile" + "." + ret;
			}

			return ret;
		}
		public string FnUploadStartDateTime(bool includeTableName = false)  
		{ 
			string ret = "Upload_Start_Date_Time";

			if (includeTableName)
			{
				ret = "BulkImportFile" + "." + ret;
			}

			return ret;
		}
		public string FnUploadCompletionDateTime(bool includeTableName = false)  
		{ 
			string ret = "Upload_Completion_Date_Time";

			if (includeTableName)
			{
				ret = "BulkImportFile" + "." + ret;
			}

			return ret;
		}
		public string FnImportStartDateTime(bool includeTableName = false)  
		{ 
			string ret = "Import_Start_Date_Time";

			if (includeTableName)
			{
				ret = "BulkImportFile" + "." + ret;
			}

			return ret;
		}
		public string FnImportCompletionDateTime(bool includeTableName = false)  
		{ 
			string ret = "Import_Completion_Date_Time";

			if (includeTableName)
			{
				ret = "BulkImportFile" + "." + ret;
			}

			return ret;
		}
	}

}
