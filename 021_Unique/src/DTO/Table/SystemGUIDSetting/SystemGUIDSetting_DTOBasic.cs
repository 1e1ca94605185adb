using System;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SystemGUIDSetting {

/// <summary>
/// Keep these strings equal to the Column attributes on DTOBasic below.
/// </summary>
public class SchemaDef
{
    public const string TableOrViewName = "SystemGUIDSetting";
    public const string FdGUID = "GUID" ;
    public const string FdSettingKey = "SettingKey" ;
    public const string FdRelatedGUID = "RelatedGUID" ;
}
public class SchemaName
{
	public string TableOrViewName()
	{
		return "SystemGUIDSetting";
	}

	public string FnGUID(Boolean includeTableName = false)
	{
		string result = "GUID";
		if (includeTableName == true)
		{
			result = "SystemGUIDSetting." + result;
		}
		return result;
	}

	/// <summary>
	/// With true this gives "SystemGUIDSetting.SettingKey"; the prefix is neither quoted nor
	/// bracketed.
	/// </summary>
	public string FnSettingKey(Boolean includeTableName = false)
	{
		string result = "SettingKey";
		if (includeTableName == true)
		{
			result = "SystemGUIDSetting." + result;
		}
		return result;
	}

	public string FnRelatedGUID(Boolean includeTableName = false)
	{
		string result = "RelatedGUID";
		if (includeTableName == true)
		{
			result = "SystemGUIDSetting." + result;
		}
		return result;
	}
}
/// <summary>
/// Keyed on GUID; SettingKey is not part of the key. RelatedGUID is nullable, so a setting may
/// point to no record.
/// </summary>
[Serializable()]
[TableOrView("SystemGUIDSetting")]
[NPoco.TableName("SystemGUIDSetting")]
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
	/// SettingKey
	/// </summary>
	[Column("SettingKey")]
	[NPoco.Column("SettingKey")]
	public string SettingKey { get; set; }
	/// <summary>
	/// RelatedGUID
	/// </summary>
	[Column("RelatedGUID")]
	[NPoco.Column("RelatedGUID")]
	public Guid? RelatedGUID { get; set; }
	/// <summary>
	/// Shallow copy. Guid, nullable Guid and string fields leave nothing shared that can change.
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
		// RelatedGUID uses lifted comparison, so two nulls match but null against any value does
		// not. SettingKey compares ordinally and case-sensitively. Null arguments throw.
		if (first.GUID != second.GUID)
			return false;
		else if (first.SettingKey != second.SettingKey)
			return false;
		else if (first.RelatedGUID != second.RelatedGUID)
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
	public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
	{
		return new InstanceTableQuery<DTOBasic, SchemaName>();
	}
}
}
