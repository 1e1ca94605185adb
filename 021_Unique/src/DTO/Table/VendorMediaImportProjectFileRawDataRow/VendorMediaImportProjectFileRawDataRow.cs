/*
 * Maps VendorMediaImportProjectFileRawDataRow, whose rows each hold a Row_Number and a Row_Data
 * string linked to a file GUID, an optional import group, a processed flag and a failure status.
 * SchemaDef and SchemaName name the columns, DTOBasic carries a row keyed by GUID, Compare checks
 * all seven columns, and Query returns a helper typed to DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using System.Data.SqlClient;
using System.Security.Cryptography;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using NPocoMap = Unique.Lib.NPoco;

namespace Unique.DTO.Table.VendorMediaImportProjectFileRawDataRow {
	#region SchemaDef

	public class SchemaDef {
		public const string TableOrViewName = "VendorMediaImportProjectFileRawDataRow";
		public const string FdGUID = "GUID";
		public const string FdVendorMediaImportProjectFileGUID = "VendorMediaImportProjectFileGUID";
		public const string FdRowNumber = "Row_Number";
		public const string FdRowData = "Row_Data";
		public const string FdImportGroupGUID = "Import_Group_GUID";
		public const string FdImportProcessed = "Import_Processed";
		public const string FdFailedStatus = "Failed_Status";

	}
	#endregion

	#region SchemaFn

	public class SchemaName {

		public string TableOrViewName() { return "VendorMediaImportProjectFileRawDataRow"; }
		public string FnGUID(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportProjectFileRawDataRow.GUID" : "GUID"; }
		public string FnVendorMediaImportProjectFileGUID(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportProjectFileRawDataRow.VendorMediaImportProjectFileGUID" : "VendorMediaImportProjectFileGUID"; }
		public string FnRowNumber(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportProjectFileRawDataRow.Row_Number" : "Row_Number"; }
		public string FnRowData(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportProjectFileRawDataRow.Row_Data" : "Row_Data"; }
		public string FnImportGroupGUID(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportProjectFileRawDataRow.Import_Group_GUID" : "Import_Group_GUID"; }
		public string FnImportProcessed(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportProjectFileRawDataRow.Import_Processed" : "Import_Processed"; }
		public string FnFailedStatus(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportProjectFileRawDataRow.Failed_Status" : "Failed_Status"; }

	}
	#endregion

	#region BasicColumn

	/// <summary>
	/// NPoco's key is GUID and the DTOReflection key marker sits on the same property; with
	/// ExplicitColumns only the seven attributed properties are mapped, so a new column needs both
	/// Column attributes and a SchemaDef constant.
	/// </summary>
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[NPocoMap.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		[DTOReflection.PrimaryKey][DTOReflection.Column(SchemaDef.FdGUID)][NPocoMap.Column(SchemaDef.FdGUID)] public Guid GUID { get;  set; }
		[DTOReflection.Column(SchemaDef.FdVendorMediaImportProjectFileGUID)][NPocoMap.Column(SchemaDef.FdVendorMediaImportProjectFileGUID)] public Guid VendorMediaImportProjectFileGUID { get;  set; }
		[DTOReflection.Column(SchemaDef.FdRowNumber)][NPocoMap.Column(SchemaDef.FdRowNumber)] public Int32 RowNumber { get;  set; }
		[DTOReflection.Column(SchemaDef.FdRowData)][NPocoMap.Column(SchemaDef.FdRowData)] public String RowData { get;  set; }
		/// <summary>
		/// ImportGroupGUID and ImportProcessed are nullable, so a database NULL stays null instead
		/// of becoming an empty GUID or false.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdImportGroupGUID)][NPocoMap.Column(SchemaDef.FdImportGroupGUID)] public Guid? ImportGroupGUID { get;  set; }
		[DTOReflection.Column(SchemaDef.FdImportProcessed)][NPocoMap.Column(SchemaDef.FdImportProcessed)] public Boolean? ImportProcessed { get;  set; }
		[DTOReflection.Column(SchemaDef.FdFailedStatus)][NPocoMap.Column(SchemaDef.FdFailedStatus)] public String FailedStatus { get;  set; }

		/// <summary>
		/// MemberwiseClone copies the value fields and shares the string references, which is
		/// enough because strings cannot be changed in place.
		/// </summary>
		public DTOBasic Copy()
		{
			// deep copy not required has no arrays / lists
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	#endregion

	#region Compare

	public class Compare  {
		/// <summary>
		/// Nullable fields compare with lifted ==: null matches only null, so ImportProcessed null
		/// against false is a mismatch, as is an ImportGroupGUID of null against Guid.Empty;
		/// &amp;&amp; stops at the first differing field.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second) {
			// all fields
			bool isMatch = (
			first.GUID 										== second.GUID
			&& first.VendorMediaImportProjectFileGUID 		== second.VendorMediaImportProjectFileGUID
			&& first.RowNumber 								== second.RowNumber
			&& first.RowData 								== second.RowData
			&& first.ImportGroupGUID 						== second.ImportGroupGUID
			&& first.ImportProcessed 						== second.ImportProcessed
			&& first.FailedStatus 							== second.FailedStatus
			);

			// The two returns give the same result as returning isMatch directly.
			if (isMatch) return true;
			return false;
		}
	}
	#endregion

	#region Query
	public class Query : CommonTableQuery<DTOBasic> {
		/// <summary>
		/// Each call builds a new InstanceTableQuery, so no helper instance is shared between
		/// callers.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
	#endregion

}
