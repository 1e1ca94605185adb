/*
 * Maps the SystemMetadataLibrary table to DTOBasic. Its columns match SystemMetadataHistory's
 * change time, byte category and two JSON strings, without the metadata key and with Caption and
 * Description added. SchemaDef constants and SchemaName methods give the column names, and the
 * methods can prefix the table name. Compare.IsMatch checks all seven fields, and Query.GetHelper
 * binds DTOBasic and SchemaName into an InstanceTableQuery.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SystemMetadataLibrary {

/// <summary>
/// FdJSONCustom follows FdDescription here, and IsMatch checks the fields in this same order.
/// </summary>
public class SchemaDef
{
    public const string TableOrViewName = "SystemMetadataLibrary";
    public const string FdGUID = "GUID" ;
    public const string FdChangeDateTime = "ChangeDateTime" ;
    public const string FdMetadataCategory = "MetadataCategory" ;
    public const string FdJSONStandard = "JSONStandard" ;
    public const string FdCaption = "Caption" ;
    public const string FdDescription = "Description" ;
    public const string FdJSONCustom = "JSONCustom" ;
}
public class SchemaName
{
	public string TableOrViewName()
	{
		return "SystemMetadataLibrary";
	}

	public string FnGUID(Boolean includeTableName = false)
	{
		string result = "GUID";
		if (includeTableName == true)
		{
			result = "SystemMetadataLibrary." + result;
		}
		return result;
	}

	public string FnChangeDateTime(Boolean includeTableName = false)
	{
		string result = "ChangeDateTime";
		if (includeTableName == true)
		{
			result = "SystemMetadataLibrary." + result;
		}
		return result;
	}

	/// <summary>
	/// FnMetadataCategory(true) returns SystemMetadataLibrary.MetadataCategory, and
	/// FnMetadataCategory() returns MetadataCategory.
	/// </summary>
	public string FnMetadataCategory(Boolean includeTableName = false)
	{
		string result = "MetadataCategory";
		if (includeTableName == true)
		{
			result = "SystemMetadataLibrary." + result;
		}
		return result;
	}

	public string FnJSONStandard(Boolean includeTableName = false)
	{
		string result = "JSONStandard";
		if (includeTableName == true)
		{
			result = "SystemMetadataLibrary." + result;
		}
		return result;
	}

	public string FnCaption(Boolean includeTableName = false)
	{
		string result = "Caption";
		if (includeTableName == true)
		{
			result = "SystemMetadataLibrary." + result;
		}
		return result;
	}

	public string FnDescription(Boolean includeTableName = false)
	{
		string result = "Description";
		if (includeTableName == true)
		{
			result = "SystemMetadataLibrary." + result;
		}
		return result;
	}

	public string FnJSONCustom(Boolean includeTableName = false)
	{
		string result = "JSONCustom";
		if (includeTableName == true)
		{
			result = "SystemMetadataLibrary." + result;
		}
		return result;
	}
}
/// <summary>
/// Keyed on GUID with no version column, so NPoco updates rows without a row-version check.
/// MetadataCategory is a byte defaulting to 0, so its values range from 0 through 255. String
/// properties stay null until set or loaded.
/// </summary>
[Serializable()]
[TableOrView("SystemMetadataLibrary")]
[NPoco.TableName("SystemMetadataLibrary")]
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
	/// JSONStandard
	/// </summary>
	[Column("JSONStandard")]
	[NPoco.Column("JSONStandard")]
	public string JSONStandard { get; set; }
	/// <summary>
	/// Caption
	/// </summary>
	[Column("Caption")]
	[NPoco.Column("Caption")]
	public string Caption { get; set; }
	/// <summary>
	/// Description
	/// </summary>
	[Column("Description")]
	[NPoco.Column("Description")]
	public string Description { get; set; }
	/// <summary>
	/// JSONCustom
	/// </summary>
	[Column("JSONCustom")]
	[NPoco.Column("JSONCustom")]
	public string JSONCustom { get; set; }
	/// <summary>
	/// MemberwiseClone gives a shallow copy. The strings are shared but immutable, so the copy can
	/// be edited without affecting the original.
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
		// Returns false at the first differing field. Caption, Description and the JSON strings
		// compare ordinally, so a null and an empty string differ, as do JSON texts that differ
		// only in whitespace. ChangeDateTime compares ticks only. A null argument throws
		// NullReferenceException.
		if (first.GUID != second.GUID)
			return false;
		else if (first.ChangeDateTime != second.ChangeDateTime)
			return false;
		else if (!(first.MetadataCategory == second.MetadataCategory))
			return false;
		else if (first.JSONStandard != second.JSONStandard)
			return false;
		else if (first.Caption != second.Caption)
			return false;
		else if (first.Description != second.Description)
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
	/// Each call returns a new InstanceTableQuery over this table's DTOBasic and SchemaName.
	/// </summary>
	public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
	{
		return new InstanceTableQuery<DTOBasic, SchemaName>();
	}
}
}
