/*
 * Maps VendorMediaImportTemplateColumn, where each row describes one column of an import template:
 * its index, names, a mask, optional equipment service links and a Default_Value_If_Empty string.
 * SchemaDef and SchemaName name the eleven columns, DTOBasic carries a row keyed by GUID, Compare
 * checks all eleven fields in declaration order, and Query returns a helper typed to DTOBasic and
 * SchemaName so queries can use the SchemaName methods for column names.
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

namespace Unique.DTO.Table.VendorMediaImportTemplateColumn {
	#region SchemaDef

	/// <summary>
	/// These constants are used as attribute arguments on DTOBasic, which is why they must be
	/// const; SchemaName repeats the same literals, so both must change together.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "VendorMediaImportTemplateColumn";
		public const string FdGUID = "GUID";
		public const string FdVendorMediaImportTemplateGUID = "VendorMediaImportTemplateGUID";
		public const string FdImportColumnIndex = "Import_Column_Index";
		public const string FdImportColumnName = "Import_Column_Name";
		public const string FdAlternateName = "Alternate_Name";
		public const string FdRelatedColumnName = "Related_Column_Name";
		public const string FdMask = "Mask";
		public const string FdEquipmentServiceTypeGUID = "EquipmentServiceTypeGUID";
		public const string FdEquipmentServiceMainGUID = "EquipmentServiceMainGUID";
		public const string FdEquipmentServiceItemGUID = "EquipmentServiceItemGUID";
		public const string FdDefaultValueIfEmpty = "Default_Value_If_Empty";
	}
	#endregion

	#region SchemaFn

	public class SchemaName {

		public string TableOrViewName() { return "VendorMediaImportTemplateColumn"; }
		/// <summary>
		/// For example FnMask(true) returns "VendorMediaImportTemplateColumn.Mask" and FnMask()
		/// returns "Mask".
		/// </summary>
		public string FnGUID(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportTemplateColumn.GUID" : "GUID"; }
		public string FnVendorMediaImportTemplateGUID(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportTemplateColumn.VendorMediaImportTemplateGUID" : "VendorMediaImportTemplateGUID"; }
		public string FnImportColumnIndex(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportTemplateColumn.Import_Column_Index" : "Import_Column_Index"; }
		public string FnImportColumnName(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportTemplateColumn.Import_Column_Name" : "Import_Column_Name"; }
		public string FnAlternateName(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportTemplateColumn.Alternate_Name" : "Alternate_Name"; }
		public string FnRelatedColumnName(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportTemplateColumn.Related_Column_Name" : "Related_Column_Name"; }
		public string FnMask(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportTemplateColumn.Mask" : "Mask"; }
		public string FnEquipmentServiceTypeGUID(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportTemplateColumn.EquipmentServiceTypeGUID" : "EquipmentServiceTypeGUID"; }
		public string FnEquipmentServiceMainGUID(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportTemplateColumn.EquipmentServiceMainGUID" : "EquipmentServiceMainGUID"; }
		public string FnEquipmentServiceItemGUID(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportTemplateColumn.EquipmentServiceItemGUID" : "EquipmentServiceItemGUID"; }
		public string FnDefaultValueIfEmpty(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportTemplateColumn.Default_Value_If_Empty" : "Default_Value_If_Empty"; }
	}
	#endregion

	#region BasicColumn

	/// <summary>
	/// GUID is the single key in both NPoco and DTOReflection, so several rows may share a
	/// VendorMediaImportTemplateGUID; ExplicitColumns leaves unmapped any property lacking an NPoco
	/// column attribute.
	/// </summary>
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[NPocoMap.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		[DTOReflection.PrimaryKey][DTOReflection.Column(SchemaDef.FdGUID)][NPocoMap.Column(SchemaDef.FdGUID)] public Guid GUID { get;  set; }
		[DTOReflection.Column(SchemaDef.FdVendorMediaImportTemplateGUID)][NPocoMap.Column(SchemaDef.FdVendorMediaImportTemplateGUID)] public Guid VendorMediaImportTemplateGUID { get;  set; }
		/// <summary>
		/// ImportColumnIndex is Int16, so it holds only values from -32768 to 32767.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdImportColumnIndex)][NPocoMap.Column(SchemaDef.FdImportColumnIndex)] public Int16 ImportColumnIndex { get;  set; }
		[DTOReflection.Column(SchemaDef.FdImportColumnName)][NPocoMap.Column(SchemaDef.FdImportColumnName)] public String ImportColumnName { get;  set; }
		[DTOReflection.Column(SchemaDef.FdAlternateName)][NPocoMap.Column(SchemaDef.FdAlternateName)] public String AlternateName { get;  set; }
		[DTOReflection.Column(SchemaDef.FdRelatedColumnName)][NPocoMap.Column(SchemaDef.FdRelatedColumnName)] public String RelatedColumnName { get;  set; }
		[DTOReflection.Column(SchemaDef.FdMask)][NPocoMap.Column(SchemaDef.FdMask)] public String Mask { get;  set; }
		/// <summary>
		/// The three equipment service GUIDs are nullable, so a row may leave any of them unset; a
		/// NULL column reads back as null, not Guid.Empty.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdEquipmentServiceTypeGUID)][NPocoMap.Column(SchemaDef.FdEquipmentServiceTypeGUID)] public Guid? EquipmentServiceTypeGUID { get;  set; }
		[DTOReflection.Column(SchemaDef.FdEquipmentServiceMainGUID)][NPocoMap.Column(SchemaDef.FdEquipmentServiceMainGUID)] public Guid? EquipmentServiceMainGUID { get;  set; }
		[DTOReflection.Column(SchemaDef.FdEquipmentServiceItemGUID)][NPocoMap.Column(SchemaDef.FdEquipmentServiceItemGUID)] public Guid? EquipmentServiceItemGUID { get;  set; }
		[DTOReflection.Column(SchemaDef.FdDefaultValueIfEmpty)][NPocoMap.Column(SchemaDef.FdDefaultValueIfEmpty)] public String DefaultValueIfEmpty { get;  set; }

		/// <summary>
		/// The copy shares the string references with the original, which is harmless since strings
		/// are immutable, and copies the Int16 and Guid values outright.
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
		/// Short-circuit &amp;&amp; stops at the first mismatch, so field order only affects speed;
		/// nullable GUIDs match only when both are null or both hold the same value, and strings
		/// compare ordinally and case-sensitively.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second) {
			// all fields
			bool isMatch = (
			first.GUID 										== second.GUID
			&& first.VendorMediaImportTemplateGUID 			== second.VendorMediaImportTemplateGUID
			&& first.ImportColumnIndex 						== second.ImportColumnIndex
			&& first.ImportColumnName 						== second.ImportColumnName
			&& first.AlternateName 							== second.AlternateName
			&& first.RelatedColumnName 						== second.RelatedColumnName
			&& first.Mask 									== second.Mask
			&& first.EquipmentServiceTypeGUID 				== second.EquipmentServiceTypeGUID
			&& first.EquipmentServiceMainGUID 				== second.EquipmentServiceMainGUID
			&& first.EquipmentServiceItemGUID 				== second.EquipmentServiceItemGUID
			&& first.DefaultValueIfEmpty 					== second.DefaultValueIfEmpty
			);

			if (isMatch) return true;
			return false;
		}
	}
	#endregion

	#region Query
	/// <summary>
	/// Query inherits CommonTableQuery&lt;DTOBasic&gt; and adds only GetHelper, which builds a new
	/// InstanceTableQuery pairing DTOBasic with SchemaName on each call.
	/// </summary>
	public class Query : CommonTableQuery<DTOBasic> {
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
	#endregion

}
