/*
 * Maps the SystemMetadataImportFile table to DTOBasic; its rows hold a file name, an import time
 * and log text. SchemaDef and SchemaName give the column names, and DTOBasic carries the project
 * and NPoco mappings keyed on GUID. Compare.IsMatch checks all four fields, and Query.GetHelper
 * binds DTOBasic and SchemaName into an InstanceTableQuery.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SystemMetadataImportFile {

/// <summary>
/// The constant names drop underscores that the columns keep: FdImportDateandTime holds
/// Import_Date_and_Time.
/// </summary>
public class SchemaDef
{
    public const string TableOrViewName = "SystemMetadataImportFile";
    public const string FdGUID = "GUID" ;
    public const string FdFileName = "File_Name" ;
    public const string FdImportDateandTime = "Import_Date_and_Time" ;
    public const string FdImportLog = "Import_Log" ;
}
public class SchemaName
{
	public string TableOrViewName()
	{
		return "SystemMetadataImportFile";
	}

	public string FnGUID(Boolean includeTableName = false)
	{
		string result = "GUID";
		if (includeTableName == true)
		{
			result = "SystemMetadataImportFile." + result;
		}
		return result;
	}

	public string FnFileName(Boolean includeTableName = false)
	{
		string result = "File_Name";
		if (includeTableName == true)
		{
			result = "SystemMetadataImportFile." + result;
		}
		return result;
	}

	/// <summary>
	/// FnImportDateandTime(true) returns SystemMetadataImportFile.Import_Date_and_Time.
	/// </summary>
	public string FnImportDateandTime(Boolean includeTableName = false)
	{
		string result = "Import_Date_and_Time";
		if (includeTableName == true)
		{
			result = "SystemMetadataImportFile." + result;
		}
		return result;
	}

	public string FnImportLog(Boolean includeTableName = false)
	{
		string result = "Import_Log";
		if (includeTableName == true)
		{
			result = "SystemMetadataImportFile." + result;
		}
		return result;
	}
}
/// <summary>
/// Property names differ from the columns: FileName maps File_Name, ImportDateandTime maps
/// Import_Date_and_Time, and ImportLog maps Import_Log. There is no version column, so NPoco does
/// no row-version check on this table.
/// </summary>
[Serializable()]
[TableOrView("SystemMetadataImportFile")]
[NPoco.TableName("SystemMetadataImportFile")]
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
	/// File_Name
	/// </summary>
	[Column("File_Name")]
	[NPoco.Column("File_Name")]
	public string FileName { get; set; }
	/// <summary>
	/// Import_Date_and_Time
	/// </summary>
	[Column("Import_Date_and_Time")]
	[NPoco.Column("Import_Date_and_Time")]
	public DateTime ImportDateandTime { get; set; }
	/// <summary>
	/// Import_Log
	/// </summary>
	[Column("Import_Log")]
	[NPoco.Column("Import_Log")]
	public string ImportLog { get; set; }
	/// <summary>
	/// Shallow copy; all fields are Guid, DateTime or string, so the copy can be edited without
	/// affecting the original.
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
		// Stops at the first mismatch. FileName compares ordinally, so names differing only in
		// letter case do not match. A null argument throws NullReferenceException.
		if (first.GUID != second.GUID)
			return false;
		else if (first.FileName != second.FileName)
			return false;
		else if (first.ImportDateandTime != second.ImportDateandTime)
			return false;
		else if (first.ImportLog != second.ImportLog)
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
	/// Returns a new InstanceTableQuery on each call.
	/// </summary>
	public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
	{
		return new InstanceTableQuery<DTOBasic, SchemaName>();
	}
}
}
