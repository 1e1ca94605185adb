/*
 * Maps MetadataByUser rows onto DTOBasic for NPoco. Each row has a caption, two JSON strings, a
 * profile flag and a row-version stamp. There is no GUID column: rows are keyed by the three
 * columns MetadataCategory, MetadataKey and UserGUID, which is why DTOBasic implements IDTOBase
 * but not GUIDField. SchemaDef and SchemaName expose the column names. Compare tests two rows on
 * every column except VersionStamp, and Query.GetHelper returns a query helper bound to DTOBasic
 * and SchemaName.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.MetadataByUser
{

	public class SchemaDef
	{
		public const string TableOrViewName = "MetadataByUser";
		public const string FdMetadataCategory = "MetadataCategory";
		public const string FdMetadataKey = "MetadataKey";
		public const string FdCaption = "Caption";
		public const string FdJSONStandard = "JSONStandard";
		public const string FdJSONCustom = "JSONCustom";
		public const string FdIsLimitByProfile = "IsLimitByProfile";
		public const string FdUserGUID = "UserGUID";
		public const string FdVersionStamp = "VersionStamp";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "MetadataByUser";
		}
		public string FnMetadataCategory(bool includeTableName = false)
		{
			string fName = "MetadataCategory";
			if (includeTableName) { fName = "MetadataByUser." + fName; }
			return fName;
		}
		public string FnMetadataKey(bool includeTableName = false)
		{
			string fName = "MetadataKey";
			if (includeTableName) { fName = "MetadataByUser." + fName; }
			return fName;
		}
		public string FnCaption(bool includeTableName = false)
		{
			string fName = "Caption";
			if (includeTableName) { fName = "MetadataByUser." + fName; }
			return fName;
		}
		public string FnJSONStandard(bool includeTableName = false)
		{
			string fName = "JSONStandard";
			if (includeTableName) { fName = "MetadataByUser." + fName; }
			return fName;
		}
		public string FnJSONCustom(bool includeTableName = false)
		{
			string fName = "JSONCustom";
			if (includeTableName) { fName = "MetadataByUser." + fName; }
			return fName;
		}
		public string FnIsLimitByProfile(bool includeTableName = false)
		{
			string fName = "IsLimitByProfile";
			if (includeTableName) { fName = "MetadataByUser." + fName; }
			return fName;
		}
		public string FnUserGUID(bool includeTableName = false)
		{
			string fName = "UserGUID";
			if (includeTableName) { fName = "MetadataByUser." + fName; }
			return fName;
		}
		public string FnVersionStamp(bool includeTableName = false)
		{
			string fName = "VersionStamp";
			if (includeTableName) { fName = "MetadataByUser." + fName; }
			return fName;
		}
	}

	/// <summary>
	/// NPoco.PrimaryKey takes a comma-separated list, which makes a composite key here. A row is
	/// identified only by category, key and user together, so the same MetadataKey can appear once
	/// for each user and category.
	/// </summary>
	[System.Serializable]
	[TableOrView("MetadataByUser")]
    [NPoco.TableName("MetadataByUser")]
	[NPoco.PrimaryKey("MetadataCategory,MetadataKey,UserGUID")]
	[NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase
	{
		/// <summary>
		/// This is a byte, so category values run from 0 to 255.
		/// </summary>
		[PrimaryKey]
		[Column("MetadataCategory")]
		[NPoco.Column("MetadataCategory")]
		public byte MetadataCategory {get;set;}
		[PrimaryKey]
		[Column("MetadataKey")]
		[NPoco.Column("MetadataKey")]
		public string MetadataKey {get;set;}
		[Column("Caption")]
		[NPoco.Column("Caption")]
		public string Caption {get;set;}
		[Column("JSONStandard")]
		[NPoco.Column("JSONStandard")]
		public string JSONStandard {get;set;}
		[Column("JSONCustom")]
		[NPoco.Column("JSONCustom")]
		public string JSONCustom {get;set;}
		[Column("IsLimitByProfile")]
		[NPoco.Column("IsLimitByProfile")]
		public bool IsLimitByProfile {get;set;}
		/// <summary>
		/// UserGUID is the third key part even though it is declared after the non-key columns. The
		/// key order in NPoco.PrimaryKey above is category, key, then user.
		/// </summary>
		[PrimaryKey]
		[Column("UserGUID")]
		[NPoco.Column("UserGUID")]
		public System.Guid UserGUID {get;set;}
		/// <summary>
		/// This property has no NPoco.Column. Instead, NPoco treats it as a RowVersion column for
		/// optimistic concurrency checks. It also carries NotUpdateable.
		/// </summary>
		[Column("VersionStamp")]
		[NotUpdateable]
		[NPoco.VersionColumn("VersionStamp", NPoco.VersionColumnType.RowVersion)]
		public long VersionStamp {get;set;}

		/// <summary>
		/// Copy also carries over VersionStamp, so the copy keeps the version of the row it came
		/// from.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// VersionStamp is left out of the comparison. Two instances that differ only in the stamp,
		/// for example 1001 against 1002, still return true. A null argument throws
		/// NullReferenceException, and strings compare ordinally with case sensitivity.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{

			if (first.MetadataCategory != second.MetadataCategory) return false;
			if (first.MetadataKey != second.MetadataKey) return false;
			if (first.Caption != second.Caption) return false;
			if (first.JSONStandard != second.JSONStandard) return false;
			if (first.JSONCustom != second.JSONCustom) return false;
			if (first.IsLimitByProfile != second.IsLimitByProfile) return false;
			if (first.UserGUID != second.UserGUID) return false;
			return true;
		}
	}

	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Returns a new helper on every call, typed on this table's DTOBasic and SchemaName.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
