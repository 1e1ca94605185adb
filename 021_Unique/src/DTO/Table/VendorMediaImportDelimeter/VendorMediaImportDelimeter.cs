/*
 * Maps the VendorMediaImportDelimeter table: SchemaDef and SchemaName give the column names,
 * DTOBasic holds a row, Compare checks every column, and Query supplies a typed query helper;
 * unlike a GUID-keyed table, the row is keyed by Delimiter_Name.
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

namespace Unique.DTO.Table.VendorMediaImportDelimeter {
	#region SchemaDef

	public class SchemaDef {
		public const string TableOrViewName = "VendorMediaImportDelimeter";
		public const string FdGUID = "GUID";
		public const string FdDelimiterName = "Delimiter_Name";
		public const string FdValue = "Value";

	}
	#endregion

	#region SchemaFn

	public class SchemaName {

		public string TableOrViewName() { return "VendorMediaImportDelimeter"; }
		public string FnGUID(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportDelimeter.GUID" : "GUID"; }
		public string FnDelimiterName(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportDelimeter.Delimiter_Name" : "Delimiter_Name"; }
		public string FnValue(Boolean includeTableName = false) { return includeTableName ? "VendorMediaImportDelimeter.Value" : "Value"; }

	}
	#endregion

	#region BasicColumn

	/// <summary>
	/// The primary key is Delimiter_Name in both the NPoco attribute and the DTOReflection marker
	/// on DelimiterName, so lookups, updates and deletes through these mappings find the row by
	/// name; changing the key means changing both places.
	/// </summary>
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[NPocoMap.PrimaryKey("Delimiter_Name")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		/// <summary>
		/// GUID is an ordinary column here and not part of the key, though the class still
		/// implements GUIDField.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdGUID)][NPocoMap.Column(SchemaDef.FdGUID)] public Guid GUID { get;  set; }
		[DTOReflection.PrimaryKey][DTOReflection.Column(SchemaDef.FdDelimiterName)][NPocoMap.Column(SchemaDef.FdDelimiterName)] public String DelimiterName { get;  set; }
		[DTOReflection.Column(SchemaDef.FdValue)][NPocoMap.Column(SchemaDef.FdValue)] public String Value { get;  set; }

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
		/// GUID is compared as well, so two rows with the same DelimiterName and Value but
		/// different GUIDs do not match.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second) {
			// all fields
			bool isMatch = (
			first.GUID 										== second.GUID
			&& first.DelimiterName 							== second.DelimiterName
			&& first.Value 									== second.Value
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
