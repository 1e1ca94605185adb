/*
 * Maps the SystemMetadataHistory table to DTOBasic. Its rows hold a change time, a byte category,
 * a metadata key and two string columns named JSONStandard and JSONCustom. SchemaDef constants and
 * SchemaName methods give the column names, and the methods can qualify them with the table name.
 * Compare.IsMatch checks every mapped field in declaration order, and Query.GetHelper binds
 * DTOBasic and SchemaName into an InstanceTableQuery.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SystemMetadataHistory {

public class SchemaDef
{
    /// <summary>
    /// Matches the TableName attributes on DTOBasic and the string that SchemaName.TableOrViewName
    /// returns.
    /// </summary>
    public const string TableOrViewName = "SystemMetadataHistory";
    public const string FdGUID = "GUID" ;
    public const string FdChangeDateTime = "ChangeDateTime" ;
    public const string FdMetadataCategory = "MetadataCategory" ;
    public const string FdMetadataKey = "MetadataKey" ;
    public const string FdJSONStandard = "JSONStandard" ;
    public const string FdJSONCustom = "JSONCustom" ;
}
public class SchemaName
{
	public string TableOrViewName()
	{
		return "SystemMetadataHistory";
	}

	public string FnGUID(Boolean includeTableName = false)
	{
		string result = "GUID";
		if (includeTableName == true)
		{
			result = "SystemMetadataHistory." + result;
		}
		return result;
	}

	public string FnChangeDateTime(Boolean includeTableName = false)
	{
		string result = "ChangeDateTime";
		if (includeTableName == true)
		{
			result = "SystemMetadataHistory." + result;
		}
		return result;
	}

	public string FnMetadataCategory(Boolean includeTableName = false)
	{
		string result = "MetadataCategory";
		if (includeTableName == true)
		{
			result = "SystemMetadataHistory." + result;
		}
		return result;
	}

	public string FnMetadataKey(Boolean includeTableName = false)
	{
		string result = "MetadataKey";
		if (includeTableName == true)
		{
			result = "SystemMetadataHistory." + result;
		}
		return result;
	}

	/// <summary>
	/// FnJSONStandard(true) returns SystemMetadataHistory.JSONStandard; the other Fn methods use
	/// the same prefix rule.
	/// </summary>
	public string FnJSONStandard(Boolean includeTableName = false)
	{
		string result = "JSONStandard";
		if (includeTableName == true)
		{
			result = "SystemMetadataHistory." + result;
		}
		return result;
	}

	public string FnJSONCustom(Boolean includeTableName = false)
	{
		string result = "JSONCustom";
		if (includeTableName == true)
		{
			result = "SystemMetadataHistory." + result;
		}
		return result;
	}
}
/// <summary>
/// Has no version column, so NPoco applies no row-version check on update. MetadataCategory is a
/// byte, limited to 0 through 255, and defaults to 0.
/// </summary>
[Serializable()]
[TableOrView("SystemMetadataHistory")]
[NPoco.TableName("SystemMetadataHistory")]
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
	/// ChangeDateTime
	/// </summary>
	[Column("ChangeDateTime")]
	[NPoco.Column("ChangeDateTime")]
	public DateTime ChangeDateTime { get; set; }
	/// <summary>
	/// MetadataCategory
	/// </summary>
	[Column("MetadataCategory")]
	[NPoco.Column("MetadataCategory")]
	public byte MetadataCategory { get; set; } = (byte)0;
	/// <summary>
	/// MetadataKey
	/// </summary>
	[Column("MetadataKey")]
	[NPoco.Column("MetadataKey")]
	public string MetadataKey { get; set; }
	/// <summary>
	/// JSONStandard
	/// </summary>
	[Column("JSONStandard")]
	[NPoco.Column("JSONStandard")]
	public string JSONStandard { get; set; }
	/// <summary>
	/// JSONCustom
	/// </summary>
	[Column("JSONCustom")]
	[NPoco.Column("JSONCustom")]
	public string JSONCustom { get; set; }
	/// <summary>
	/// Shallow copy through MemberwiseClone. The JSON strings are shared but immutable, so editing
	/// the copy does not alter the original.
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
		// Returns false at the first differing field. The JSON strings compare ordinally, so the
		// same JSON with different whitespace or key order counts as a mismatch. ChangeDateTime
		// compares ticks and ignores Kind. A null argument throws NullReferenceException.
		if (first.GUID != second.GUID)
			return false;
		else if (first.ChangeDateTime != second.ChangeDateTime)
			return false;
		else if (!(first.MetadataCategory == second.MetadataCategory))
			return false;
		else if (first.MetadataKey != second.MetadataKey)
			return false;
		else if (first.JSONStandard != second.JSONStandard)
			return false;
		else if (first.JSONCustom != second.JSONCustom)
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
	/// A new helper instance is built on each call.
	/// </summary>
	public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
	{
		return new InstanceTableQuery<DTOBasic, SchemaName>();
	}
}
}
