/*
 * Maps the SystemMetadataFileHistoryAssoc table, whose rows hold only two GUIDs: a
 * SystemMetadataImportFileGUID and a SystemMetadataHistoryGUID. SchemaDef and SchemaName name the
 * two columns, and DTOBasic maps them with a composite key. Compare.IsMatch checks both, and
 * Query.GetHelper binds DTOBasic and SchemaName into an InstanceTableQuery.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SystemMetadataFileHistoryAssoc {

public class SchemaDef
{
    public const string TableOrViewName = "SystemMetadataFileHistoryAssoc";
    public const string FdSystemMetadataImportFileGUID = "SystemMetadataImportFileGUID" ;
    public const string FdSystemMetadataHistoryGUID = "SystemMetadataHistoryGUID" ;
}
public class SchemaName
{
	public string TableOrViewName()
	{
		return "SystemMetadataFileHistoryAssoc";
	}

	public string FnSystemMetadataImportFileGUID(Boolean includeTableName = false)
	{
		string result = "SystemMetadataImportFileGUID";
		if (includeTableName == true)
		{
			result = "SystemMetadataFileHistoryAssoc." + result;
		}
		return result;
	}

	public string FnSystemMetadataHistoryGUID(Boolean includeTableName = false)
	{
		string result = "SystemMetadataHistoryGUID";
		if (includeTableName == true)
		{
			result = "SystemMetadataFileHistoryAssoc." + result;
		}
		return result;
	}
}
/// <summary>
/// NPoco takes the composite key as a comma-separated list, here with the history GUID first, the
/// reverse of the property order. Both properties also carry the project's PrimaryKey attribute.
/// Having no single GUID key, DTOBasic does not implement GUIDField as the sibling tables do.
/// </summary>
[Serializable()]
[TableOrView("SystemMetadataFileHistoryAssoc")]
[NPoco.TableName("SystemMetadataFileHistoryAssoc")]
[NPoco.PrimaryKey("SystemMetadataHistoryGUID,SystemMetadataImportFileGUID")]
[NPoco.ExplicitColumns]
public class DTOBasic : IDTOBase
{
	/// <summary>
	/// SystemMetadataImportFileGUID
	/// </summary>
	[PrimaryKey]
	[Column("SystemMetadataImportFileGUID")]
	[NPoco.Column("SystemMetadataImportFileGUID")]
	public Guid SystemMetadataImportFileGUID { get; set; } = (new Guid());
	/// <summary>
	/// SystemMetadataHistoryGUID
	/// </summary>
	[PrimaryKey]
	[Column("SystemMetadataHistoryGUID")]
	[NPoco.Column("SystemMetadataHistoryGUID")]
	public Guid SystemMetadataHistoryGUID { get; set; } = (new Guid());
	/// <summary>
	/// Shallow copy; both fields are Guids, so the copy is fully independent.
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
		// Both key parts must match. A row is identified only by the pair, so IsMatch amounts to
		// key equality here.
		if (first.SystemMetadataImportFileGUID != second.SystemMetadataImportFileGUID)
			return false;
		else if (first.SystemMetadataHistoryGUID != second.SystemMetadataHistoryGUID)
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
