/*
 * Maps VendorMediaImportProjectGroup, which links a project GUID to a template GUID; SchemaDef and
 * SchemaName name the three columns, DTOBasic holds a row, Compare checks all three and Query
 * returns a typed query helper.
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

namespace Unique.DTO.Table.VendorMediaImportProjectGroup {
	#region SchemaDef

	public class SchemaDef {
		public const string TableOrViewName = "VendorMediaImportProjectGroup";
		public const string FdGUID = "GUID";
		public const string FdVendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";
		public const string FdVendorMediaImportTemplateGUID = "VendorMediaImportTemplateGUID";

	}
	#endregion

	#region SchemaFn

	public class SchemaName {

		public string TableOrViewName() { return "VendorMediaImportProjectGroup"; }
		public string FnGUID(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportProjectGroup.GUID" : "GUID"; }
		public string FnVendorMediaImportProjectGUID(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportProjectGroup.VendorMediaImportProjectGUID" : "VendorMediaImportProjectGUID"; }
		public string FnVendorMediaImportTemplateGUID(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportProjectGroup.VendorMediaImportTemplateGUID" : "VendorMediaImportTemplateGUID"; }

	}
	#endregion

	#region BasicColumn

	/// <summary>
	/// The key is composite: NPoco gets both column names as one comma-separated string and
	/// DTOReflection marks each of the two properties, so a row is identified by the project and
	/// template pair, and the names in the string must match the Column names exactly.
	/// </summary>
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[NPocoMap.PrimaryKey("VendorMediaImportProjectGUID,VendorMediaImportTemplateGUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		/// <summary>
		/// GUID is a plain column here, outside the key, even though the class implements
		/// GUIDField.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdGUID)][NPocoMap.Column(SchemaDef.FdGUID)] public Guid GUID { get;  set; }
		[DTOReflection.PrimaryKey][DTOReflection.Column(SchemaDef.FdVendorMediaImportProjectGUID)][NPocoMap.Column(SchemaDef.FdVendorMediaImportProjectGUID)] public Guid VendorMediaImportProjectGUID { get;  set; }
		[DTOReflection.PrimaryKey][DTOReflection.Column(SchemaDef.FdVendorMediaImportTemplateGUID)][NPocoMap.Column(SchemaDef.FdVendorMediaImportTemplateGUID)] public Guid VendorMediaImportTemplateGUID { get;  set; }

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
		/// Matching needs the GUID to be equal as well as the key pair, so two rows linking the
		/// same project and template but carrying different GUIDs are reported as different.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second) {
			// all fields
			bool isMatch = (
			first.GUID 										== second.GUID
			&& first.VendorMediaImportProjectGUID 			== second.VendorMediaImportProjectGUID
			&& first.VendorMediaImportTemplateGUID 			== second.VendorMediaImportTemplateGUID
			);

			if (isMatch) return true;
			return false;
		}
	}
	#endregion

	#region Query
	public class Query : CommonTableQuery<DTOBasic> {
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
	#endregion

}
