/*
 * Maps the SystemDeletedRecordChange table to the C# row object DTOBasic. Code can name its
 * columns in three ways: SchemaDef constants, SchemaName methods that can prefix the table name,
 * and the column attributes on DTOBasic itself. Each DTOBasic property carries both the project's
 * Column attribute and NPoco's, and ExplicitColumns makes NPoco map only the marked properties.
 * Compare.IsMatch tests two rows field by field. Query.GetHelper pairs DTOBasic with SchemaName in
 * an InstanceTableQuery, so that generic query code can resolve this table's columns.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SystemDeletedRecordChange {

/// <summary>
/// The column strings are the database spellings, while the constant names follow the property
/// names; FdRawValue holds Raw_Value, matching DTOBasic.RawValue.
/// </summary>
public class SchemaDef
{
    public const string TableOrViewName = "SystemDeletedRecordChange";
    public const string FdGUID = "GUID" ;
    public const string FdSystemDeletedRecordReferenceGUID = "SystemDeletedRecordReferenceGUID" ;
    public const string FdSchemaKey = "SchemaKey" ;
    public const string FdFieldName = "FieldName" ;
    public const string FdCaption = "Caption" ;
    public const string FdValue = "Value" ;
    public const string FdRawValue = "Raw_Value" ;
    public const string FdLastModifiedDateTime = "LastModifiedDateTime" ;
    public const string FdVersionStamp = "VersionStamp" ;
}
/// <summary>
/// Returns the same column names as SchemaDef, but through instance methods. This is the form that
/// InstanceTableQuery receives below as its second type argument.
/// </summary>
public class SchemaName
{
	public string TableOrViewName()
	{
		return "SystemDeletedRecordChange";
	}

	/// <summary>
	/// With includeTableName true, the column is qualified so it stays unambiguous when several
	/// tables share a name like GUID. FnGUID(true) returns SystemDeletedRecordChange.GUID, and
	/// FnGUID() returns GUID; every Fn method below follows this pattern.
	/// </summary>
	public string FnGUID(Boolean includeTableName = false)
	{
		string result = "GUID";
		if (includeTableName == true)
		{
			result = "SystemDeletedRecordChange." + result;
		}
		return result;
	}

	public string FnSystemDeletedRecordReferenceGUID(Boolean includeTableName = false)
	{
		string result = "SystemDeletedRecordReferenceGUID";
		if (includeTableName == true)
		{
			result = "SystemDeletedRecordChange." + result;
		}
		return result;
	}

	public string FnSchemaKey(Boolean includeTableName = false)
	{
		string result = "SchemaKey";
		if (includeTableName == true)
		{
			result = "SystemDeletedRecordChange." + result;
		}
		return result;
	}

	public string FnFieldName(Boolean includeTableName = false)
	{
		string result = "FieldName";
		if (includeTableName == true)
		{
			result = "SystemDeletedRecordChange." + result;
		}
		return result;
	}

	public string FnCaption(Boolean includeTableName = false)
	{
		string result = "Caption";
		if (includeTableName == true)
		{
			result = "SystemDeletedRecordChange." + result;
		}
		return result;
	}

	public string FnValue(Boolean includeTableName = false)
	{
		string result = "Value";
		if (includeTableName == true)
		{
			result = "SystemDeletedRecordChange." + result;
		}
		return result;
	}

	/// <summary>
	/// The returned column keeps its underscore: FnRawValue(true) gives
	/// SystemDeletedRecordChange.Raw_Value, not RawValue.
	/// </summary>
	public string FnRawValue(Boolean includeTableName = false)
	{
		string result = "Raw_Value";
		if (includeTableName == true)
		{
			result = "SystemDeletedRecordChange." + result;
		}
		return result;
	}

	public string FnLastModifiedDateTime(Boolean includeTableName = false)
	{
		string result = "LastModifiedDateTime";
		if (includeTableName == true)
		{
			result = "SystemDeletedRecordChange." + result;
		}
		return result;
	}

	public string FnVersionStamp(Boolean includeTableName = false)
	{
		string result = "VersionStamp";
		if (includeTableName == true)
		{
			result = "SystemDeletedRecordChange." + result;
		}
		return result;
	}
}
/// <summary>
/// One row of SystemDeletedRecordChange, keyed on GUID in both attribute sets. VersionStamp is
/// marked NotUpdateable and mapped as an NPoco RowVersion version column instead of a plain column.
/// Its value therefore comes from the database, and NPoco uses it to detect concurrent updates.
/// </summary>
[Serializable()]
[TableOrView("SystemDeletedRecordChange")]
[NPoco.TableName("SystemDeletedRecordChange")]
[NPoco.PrimaryKey("GUID")]
[NPoco.ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
	/// <summary>
	/// GUID
	/// </summary>
	[PrimaryKey]
	[Column("GUID")]
	[NPoco.Column("GUID")]
	public Guid GUID { get; set; } = (new Guid());
	/// <summary>
	/// SystemDeletedRecordReferenceGUID
	/// </summary>
	[Column("SystemDeletedRecordReferenceGUID")]
	[NPoco.Column("SystemDeletedRecordReferenceGUID")]
	public Guid SystemDeletedRecordReferenceGUID { get; set; } = (new Guid());
	/// <summary>
	/// SchemaKey
	/// </summary>
	[Column("SchemaKey")]
	[NPoco.Column("SchemaKey")]
	public string SchemaKey { get; set; }
	/// <summary>
	/// FieldName
	/// </summary>
	[Column("FieldName")]
	[NPoco.Column("FieldName")]
	public string FieldName { get; set; }
	/// <summary>
	/// Caption
	/// </summary>
	[Column("Caption")]
	[NPoco.Column("Caption")]
	public string Caption { get; set; }
	/// <summary>
	/// Value
	/// </summary>
	[Column("Value")]
	[NPoco.Column("Value")]
	public string Value { get; set; }
	/// <summary>
	/// Raw_Value
	/// </summary>
	[Column("Raw_Value")]
	[NPoco.Column("Raw_Value")]
	public string RawValue { get; set; }
	/// <summary>
	/// LastModifiedDateTime
	/// </summary>
	[Column("LastModifiedDateTime")]
	[NPoco.Column("LastModifiedDateTime")]
	public DateTime LastModifiedDateTime { get; set; }
	/// <summary>
	/// VersionStamp
	/// </summary>
	[Column("VersionStamp")]
	[NotUpdateable]
	[NPoco.VersionColumn("VersionStamp", NPoco.VersionColumnType.RowVersion)]
	public long VersionStamp { get; set; }
	/// <summary>
	/// MemberwiseClone makes a shallow copy. Every field is a value type or an immutable string, so
	/// setting a property on the copy leaves the original unchanged.
	/// </summary>
	public DTOBasic Copy()
	{
		return (DTOBasic)MemberwiseClone();
	}

	public DTOBasic()
	{
	}
}
public class Compare
{
	/// <summary>
	/// Tells whether two DTOs are field-by-field equal
	/// </summary>
	/// <param name="first"> The first DTO to compare </param>
	/// <param name="second"> The second DTO to compare </param>
	/// <returns> Whether first and second are alike </returns>
	public static bool IsMatch(DTOBasic first, DTOBasic second)
	{
		// Checks stop at the first differing field. Strings compare ordinally and
		// case-sensitively, so a null Caption and an empty Caption differ. DateTime compares ticks
		// only and ignores Kind. VersionStamp is not compared, so rows that differ only in version
		// still match. A null first or second throws NullReferenceException.
		if (first.GUID != second.GUID)
			return false;
		else if (first.SystemDeletedRecordReferenceGUID != second.SystemDeletedRecordReferenceGUID)
			return false;
		else if (first.SchemaKey != second.SchemaKey)
			return false;
		else if (first.FieldName != second.FieldName)
			return false;
		else if (first.Caption != second.Caption)
			return false;
		else if (first.Value != second.Value)
			return false;
		else if (first.RawValue != second.RawValue)
			return false;
		else if (first.LastModifiedDateTime != second.LastModifiedDateTime)
			return false;
		else
			return true;
	}
}
/// <summary>
/// DTOBasic interface to manipulate the DTO through
/// </summary>
public class Query : CommonTableQuery<DTOBasic>
{
	/// <summary>
	/// Each call returns a new helper typed on this table's DTOBasic and SchemaName.
	/// </summary>
	public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
	{
		return new InstanceTableQuery<DTOBasic, SchemaName>();
	}
}
}
