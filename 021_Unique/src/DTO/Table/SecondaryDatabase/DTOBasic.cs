/*
 * Maps the SecondaryDatabase table onto the DTOBasic row class and groups small helpers around it.
 * Each column name is written twice: once as a SchemaDef constant read by the mapping attributes,
 * and once as a literal inside a SchemaName method. Renaming a column therefore means editing both
 * places. Query.GetHelper pairs the row type with SchemaName, while Copy and Compare.IsMatch work
 * on rows already loaded.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.SecondaryDatabase
{
  public class SchemaDef
  {
    public const string TableOrViewName		= "SecondaryDatabase";
    public const string FdGUID		= "GUID";
    public const string FdDatabaseName		= "DatabaseName";
    public const string FdStartDate		= "StartDate";
    public const string FdEndDate		= "EndDate";
    public const string FdDbType		= "DbType";
    public const string FdStatus		= "Status";
    public const string FdVersionStamp		= "VersionStamp";
  }
  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "SecondaryDatabase";
    }
    /// <summary>
    /// Each Fn method returns the bare column name by default, or prefixes the table name when
    /// includeTableName is true, so FnGUID(true) gives "SecondaryDatabase.GUID".
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string fnGUID = "GUID";
      if (includeTableName)
      {
        fnGUID = "SecondaryDatabase." + fnGUID;
      }
      return fnGUID;
    }
    public string FnDatabaseName(bool includeTableName = false)
    {
      string fnDatabaseName = "DatabaseName";
      if (includeTableName)
      {
        fnDatabaseName = "SecondaryDatabase." + fnDatabaseName;
      }
      return fnDatabaseName;
    }
    public string FnStartDate(bool includeTableName = false)
    {
      string fnStartDate = "StartDate";
      if (includeTableName)
      {
        fnStartDate = "SecondaryDatabase." + fnStartDate;
      }
      return fnStartDate;
    }
    public string FnEndDate(bool includeTableName = false)
    {
      string fnEndDate = "EndDate";
      if (includeTableName)
      {
        fnEndDate = "SecondaryDatabase." + fnEndDate;
      }
      return fnEndDate;
    }
    public string FnDbType(bool includeTableName = false)
    {
      string fnDbType = "DbType";
      if (includeTableName)
      {
        fnDbType = "SecondaryDatabase." + fnDbType;
      }
      return fnDbType;
    }
    public string FnStatus(bool includeTableName = false)
    {
      string fnStatus = "Status";
      if (includeTableName)
      {
        fnStatus = "SecondaryDatabase." + fnStatus;
      }
      return fnStatus;
    }
    public string FnVersionStamp(bool includeTableName = false)
    {
      string fnVersionStamp = "VersionStamp";
      if (includeTableName)
      {
        fnVersionStamp = "SecondaryDatabase." + fnVersionStamp;
      }
      return fnVersionStamp;
    }
  }
  /// <summary>
  /// With NPoco's ExplicitColumns, only properties that carry an NPoco column attribute are mapped.
  /// A new property needs NPoco.Column alongside ColumnAttribute to reach the table.
  /// </summary>
  [Serializable]
  [TableOrView(SchemaDef.TableOrViewName)]
  [NPoco.TableName(SchemaDef.TableOrViewName)]
  [NPoco.PrimaryKey(SchemaDef.FdGUID)]
  [NPoco.ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    [PrimaryKeyAttribute]
    [ColumnAttribute(SchemaDef.FdGUID)]
    [NPoco.Column(SchemaDef.FdGUID)]
    public Guid GUID { get; set; }
    [ColumnAttribute(SchemaDef.FdDatabaseName)]
    [NPoco.Column(SchemaDef.FdDatabaseName)]
    public String DatabaseName { get; set; }
    [ColumnAttribute(SchemaDef.FdStartDate)]
    [NPoco.Column(SchemaDef.FdStartDate)]
    public DateTime? StartDate { get; set; }
    [ColumnAttribute(SchemaDef.FdEndDate)]
    [NPoco.Column(SchemaDef.FdEndDate)]
    public DateTime? EndDate { get; set; }
    /// <summary>
    /// DbType and Status are bytes, so stored values must lie between 0 and 255.
    /// </summary>
    [ColumnAttribute(SchemaDef.FdDbType)]
    [NPoco.Column(SchemaDef.FdDbType)]
    public byte DbType { get; set; }
    [ColumnAttribute(SchemaDef.FdStatus)]
    [NPoco.Column(SchemaDef.FdStatus)]
    public byte Status { get; set; }
    /// <summary>
    /// VersionStamp is NotUpdateable and is mapped through NPoco's VersionColumn as a RowVersion
    /// rather than a plain Column. IsMatch skips it, so rows that differ only here still match.
    /// </summary>
    [ColumnAttribute(SchemaDef.FdVersionStamp)]
    [NotUpdateable]
    [NPoco.VersionColumn(SchemaDef.FdVersionStamp, NPoco.VersionColumnType.RowVersion)]
    public long VersionStamp { get; set; }
    /// <summary>
    /// MemberwiseClone gives a shallow copy. Every property is a value type, a nullable value or a
    /// string, so setting a property on the copy leaves the original unchanged.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
  }
  public class Compare
  {
    /// <summary>
    /// Both arguments must be non-null, or the first read throws. Fields are checked in declaration
    /// order and the first difference returns false. Strings compare by value and case, and a null
    /// StartDate matches only another null.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.DatabaseName != second.DatabaseName) return false;
      if (first.StartDate != second.StartDate) return false;
      if (first.EndDate != second.EndDate) return false;
      if (first.DbType != second.DbType) return false;
      if (first.Status != second.Status) return false;
      return true;
    }
  }
  public class Query : CommonTableQuery<DTOBasic>
  {
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
