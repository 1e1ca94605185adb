/*
 * Names the columns of the VendorInvoiceImportFile_CESTemp table in two forms: SchemaDef as
 * compile-time constants, which attribute arguments can use, and SchemaName as instance methods
 * that can also prefix the table name.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using System.Data.SqlClient;
using System.Security.Cryptography;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.VendorInvoiceImportFileCESTemp {
	#region SchemaDef

	public class SchemaDef {
		/// <summary>
		/// Each constant must match the SQL column name exactly; SchemaName repeats the same
		/// literals rather than reading these, so renaming a column means editing both classes.
		/// </summary>
		public const string TableOrViewName = "VendorInvoiceImportFile_CESTemp";
		public const string FdGUID = "GUID";
		public const string FdVendorInvoiceGUID = "VendorInvoiceGUID";
		public const string FdFileName = "File_Name";
		public const string FdMutualImportPath = "Mutual_Import_Path";
		public const string FdFileData = "File_Data";
		public const string FdFileDataSize = "File_Data_Size";

	}
	#endregion

	#region SchemaFn

	public class SchemaName {

		public string TableOrViewName() { return "VendorInvoiceImportFile_CESTemp"; }
		/// <summary>
		/// With includeTableName true the result is qualified, for example FnGUID(true) gives
		/// "VendorInvoiceImportFile_CESTemp.GUID", which keeps the column unambiguous in a join;
		/// the default gives just "GUID".
		/// </summary>
		public string FnGUID(Boolean includeTableName = false) { return includeTableName ? "VendorInvoiceImportFile_CESTemp.GUID" : "GUID"; }
		public string FnVendorInvoiceGUID(Boolean includeTableName = false) { return includeTableName ? "VendorInvoiceImportFile_CESTemp.VendorInvoiceGUID" : "VendorInvoiceGUID"; }
		public string FnFileName(Boolean includeTableName = false) { return includeTableName ? "VendorInvoiceImportFile_CESTemp.File_Name" : "File_Name"; }
		public string FnMutualImportPath(Boolean includeTableName = false) { return includeTableName ? "VendorInvoiceImportFile_CESTemp.Mutual_Import_Path" : "Mutual_Import_Path"; }
		public string FnFileData(Boolean includeTableName = false) { return includeTableName ? "VendorInvoiceImportFile_CESTemp.File_Data" : "File_Data"; }
		public string FnFileDataSize(Boolean includeTableName = false) { return includeTableName ? "VendorInvoiceImportFile_CESTemp.File_Data_Size" : "File_Data_Size"; }

	}
	#endregion

}
