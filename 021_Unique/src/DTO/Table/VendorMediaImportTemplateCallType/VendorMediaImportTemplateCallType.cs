/*
 * Maps VendorMediaImportTemplateCallType, whose rows link an imported call type string under a
 * template to a CallTypeGUID. SchemaDef and SchemaName name its four columns, DTOBasic holds a
 * row, Compare checks every column and Query returns a typed query helper.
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

namespace Unique.DTO.Table.VendorMediaImportTemplateCallType {
	#region SchemaDef

	public class SchemaDef {
		public const string TableOrViewName = "VendorMediaImportTemplateCallType";
		public const string FdGUID = "GUID";
		public const string FdVendorMediaImportTemplateGUID = "VendorMediaImportTemplateGUID";
		public const string FdCallTypeGUID = "CallTypeGUID";
		public const string FdImportedCallType = "Imported_Call_Type";

	}
	#endregion

	#region SchemaFn

	public class SchemaName {

		public string TableOrViewName() { return "VendorMediaImportTemplateCallType"; }
		public string FnGUID(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportTemplateCallType.GUID" : "GUID"; }
		public string FnVendorMediaImportTemplateGUID(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportTemplateCallType.VendorMediaImportTemplateGUID" : "VendorMediaImportTemplateGUID"; }
		public string FnCallTypeGUID(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportTemplateCallType.CallTypeGUID" : "CallTypeGUID"; }
		public string FnImportedCallType(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportTemplateCallType.Imported_Call_Type" : "Imported_Call_Type"; }

	}
	#endregion

	#region BasicColumn

	/// <summary>
	/// The composite key lists Imported_Call_Type before VendorMediaImportTemplateGUID, the reverse
	/// of the property order below; DTOReflection marks the same two properties, so a template can
	/// hold a given imported call type string once, while several strings may share one
	/// CallTypeGUID.
	/// </summary>
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[NPocoMap.PrimaryKey("Imported_Call_Type,VendorMediaImportTemplateGUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		/// <summary>
		/// GUID and CallTypeGUID are ordinary columns, so changing which call type a string maps to
		/// is an update of a non-key column.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdGUID)][NPocoMap.Column(SchemaDef.FdGUID)] public Guid GUID { get;  set; }
		[DTOReflection.PrimaryKey][DTOReflection.Column(SchemaDef.FdVendorMediaImportTemplateGUID)][NPocoMap.Column(SchemaDef.FdVendorMediaImportTemplateGUID)] public Guid VendorMediaImportTemplateGUID { get;  set; }
		[DTOReflection.Column(SchemaDef.FdCallTypeGUID)][NPocoMap.Column(SchemaDef.FdCallTypeGUID)] public Guid CallTypeGUID { get;  set; }
		[DTOReflection.PrimaryKey][DTOReflection.Column(SchemaDef.FdImportedCallType)][NPocoMap.Column(SchemaDef.FdImportedCallType)] public String ImportedCallType { get;  set; }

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
		/// ImportedCallType is compared with string ==, which is ordinal and case-sensitive, so
		/// "abc" and "ABC" do not match here.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second) {
			// all fields
			bool isMatch = (
			first.GUID 										== second.GUID
			&& first.VendorMediaImportTemplateGUID 			== second.VendorMediaImportTemplateGUID
			&& first.CallTypeGUID 							== second.CallTypeGUID
			&& first.ImportedCallType 						== second.ImportedCallType
			);

			if (isMatch) return true;
			return false;
		}
	}
	#endregion

	#region Query
	/// <summary>
	/// Returns a fresh helper on every call, typed to this table's DTOBasic and SchemaName.
	/// </summary>
	public class Query : CommonTableQuery<DTOBasic> {
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
	#endregion

}
