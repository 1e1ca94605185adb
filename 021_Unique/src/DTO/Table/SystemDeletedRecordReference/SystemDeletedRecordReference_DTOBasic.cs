/*
 * Maps the SystemDeletedRecordReference table to DTOBasic. SchemaDef constants and SchemaName
 * methods give its column names, and the methods can prefix the table name. DTOBasic carries both
 * the project's and NPoco's mapping attributes, with GUID as key and VersionStamp as a database
 * row version. Compare.IsMatch checks the four data fields in order, and Query.GetHelper binds
 * DTOBasic and SchemaName into an InstanceTableQuery.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SystemDeletedRecordReference {

public class SchemaDef
{
    public const string TableOrViewName = "SystemDeletedRecordReference";
    public const string FdGUID = "GUID" ;
    public const string FdMetadataKey = "MetadataKey" ;
    public const string FdUserGUID = "UserGUID" ;
    public const string FdParentGUID = "ParentGUID" ;
    public const string FdVersionStamp = "VersionStamp" ;
}
public class SchemaName
{
	public string TableOrViewName()
	{
		return "SystemDeletedRecordReference";
	}

	/// <summary>
	/// FnGUID(true) yields SystemDeletedRecordReference.GUID, and without the flag it yields only
	/// GUID. The other Fn methods differ only in the column.
	/// </summary>
	public string FnGUID(Boolean includeTableName = false)
	{
		string result = "GUID";
		if (includeTableName == true)
		{
			result = "SystemDeletedRecordReference." + result;
		}
		return result;
	}

	public string FnMetadataKey(Boolean includeTableName = false)
	{
		string result = "MetadataKey";
		if (includeTableName == true)
		{
			result = "SystemDeletedRecordReference." + result;
		}
		return result;
	}

	public string FnUserGUID(Boolean includeTableName = false)
	{
		string result = "UserGUID";
		if (includeTableName == true)
		{
			result = "SystemDeletedRecordReference." + result;
		}
		return result;
	}

	public string FnParentGUID(Boolean includeTableName = false)
	{
		string result = "ParentGUID";
		if (includeTableName == true)
		{
			result = "SystemDeletedRecordReference." + result;
		}
		return result;
	}

	public string FnVersionStamp(Boolean includeTableName = false)
	{
		string result = "VersionStamp";
		if (includeTableName == true)
		{
			result = "SystemDeletedRecordReference." + result;
		}
		return result;
	}
}
/// <summary>
/// UserGUID is a Guid, but ParentGUID is typed string, so IsMatch compares it as text: two
/// spellings of one GUID in different letter case do not match. VersionStamp is NotUpdateable and
/// supplied by the database as a row version.
/// </summary>
[Serializable()]
[TableOrView("SystemDeletedRecordReference")]
[NPoco.TableName("SystemDeletedRecordReference")]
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
	/// MetadataKey
	/// </summary>
	[Column("MetadataKey")]
	[NPoco.Column("MetadataKey")]
	public string MetadataKey { get; set; }
	/// <summary>
	/// UserGUID
	/// </summary>
	[Column("UserGUID")]
	[NPoco.Column("UserGUID")]
	public Guid UserGUID { get; set; } = (new Guid());
	/// <summary>
	/// ParentGUID
	/// </summary>
	[Column("ParentGUID")]
	[NPoco.Column("ParentGUID")]
	public string ParentGUID { get; set; }
	/// <summary>
	/// VersionStamp
	/// </summary>
	[Column("VersionStamp")]
	[NotUpdateable]
	[NPoco.VersionColumn("VersionStamp", NPoco.VersionColumnType.RowVersion)]
	public long VersionStamp { get; set; }
	/// <summary>
	/// Shallow copy via MemberwiseClone. The fields are only value types and strings, so the copy's
	/// properties can be changed independently.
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
		// Short-circuits on the first mismatch. VersionStamp is left out, so two rows that differ
		// only in row version count as a match. Passing null for either argument throws
		// NullReferenceException.
		if (first.GUID != second.GUID)
			return false;
		else if (first.MetadataKey != second.MetadataKey)
			return false;
		else if (first.UserGUID != second.UserGUID)
			return false;
		else if (first.ParentGUID != second.ParentGUID)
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
	/// Returns a fresh InstanceTableQuery on each call.
	/// </summary>
	public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
	{
		return new InstanceTableQuery<DTOBasic, SchemaName>();
	}
}
}
