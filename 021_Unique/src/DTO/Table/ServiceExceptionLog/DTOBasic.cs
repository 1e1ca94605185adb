/*
 * Maps the ServiceExceptionLog table onto the DTOBasic row class and names each column twice: as a
 * SchemaDef constant for the mapping attributes and as a literal in a SchemaName method. A renamed
 * column therefore needs both edits. The DateTime property maps to the "Date_Time" column, so SQL
 * text must use the schema names rather than the property names. Query.GetHelper pairs the row
 * type with SchemaName, and Copy and Compare.IsMatch act on loaded rows.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.ServiceExceptionLog
{
  public class SchemaDef
  {
    public const string TableOrViewName		= "ServiceExceptionLog";
    public const string FdGUID		= "GUID";
    public const string FdDateTime		= "Date_Time";
    public const string FdSystem		= "System";
    public const string FdAction		= "Action";
    public const string FdMessage		= "Message";
    public const string FdDescription		= "Description";
    public const string FdFullException		= "FullException";
  }
  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "ServiceExceptionLog";
    }
    /// <summary>
    /// Each Fn method returns the bare name, or the table-qualified one when includeTableName is
    /// true; FnDateTime(true) gives "ServiceExceptionLog.Date_Time".
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string fnGUID = "GUID";
      if (includeTableName)
      {
        fnGUID = "ServiceExceptionLog." + fnGUID;
      }
      return fnGUID;
    }
    public string FnDateTime(bool includeTableName = false)
    {
      string fnDateTime = "Date_Time";
      if (includeTableName)
      {
        fnDateTime = "ServiceExceptionLog." + fnDateTime;
      }
      return fnDateTime;
    }
    public string FnSystem(bool includeTableName = false)
    {
      string fnSystem = "System";
      if (includeTableName)
      {
        fnSystem = "ServiceExceptionLog." + fnSystem;
      }
      return fnSystem;
    }
    public string FnAction(bool includeTableName = false)
    {
      string fnAction = "Action";
      if (includeTableName)
      {
        fnAction = "ServiceExceptionLog." + fnAction;
      }
      return fnAction;
    }
    public string FnMessage(bool includeTableName = false)
    {
      string fnMessage = "Message";
      if (includeTableName)
      {
        fnMessage = "ServiceExceptionLog." + fnMessage;
      }
      return fnMessage;
    }
    public string FnDescription(bool includeTableName = false)
    {
      string fnDescription = "Description";
      if (includeTableName)
      {
        fnDescription = "ServiceExceptionLog." + fnDescription;
      }
      return fnDescription;
    }
    public string FnFullException(bool includeTableName = false)
    {
      string fnFullException = "FullException";
      if (includeTableName)
      {
        fnFullException = "ServiceExceptionLog." + fnFullException;
      }
      return fnFullException;
    }
  }
  /// <summary>
  /// With ExplicitColumns, NPoco maps only properties marked with its Column attribute, so a new
  /// property needs one to be read or written.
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
    [ColumnAttribute(SchemaDef.FdDateTime)]
    [NPoco.Column(SchemaDef.FdDateTime)]
    public DateTime DateTime { get; set; }
    /// <summary>
    /// Inside DTOBasic the simple name System resolves to this property, so members added here must
    /// write global::System to reach the namespace.
    /// </summary>
    [ColumnAttribute(SchemaDef.FdSystem)]
    [NPoco.Column(SchemaDef.FdSystem)]
    public String System { get; set; }
    [ColumnAttribute(SchemaDef.FdAction)]
    [NPoco.Column(SchemaDef.FdAction)]
    public String Action { get; set; }
    [ColumnAttribute(SchemaDef.FdMessage)]
    [NPoco.Column(SchemaDef.FdMessage)]
    public String Message { get; set; }
    [ColumnAttribute(SchemaDef.FdDescription)]
    [NPoco.Column(SchemaDef.FdDescription)]
    public String Description { get; set; }
    [ColumnAttribute(SchemaDef.FdFullException)]
    [NPoco.Column(SchemaDef.FdFullException)]
    public String FullException { get; set; }
    /// <summary>
    /// All properties are value types or strings, so the shallow MemberwiseClone copy can be
    /// changed without touching the original.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
  }
  public class Compare
  {
    /// <summary>
    /// Both arguments must be non-null. DateTime equality compares ticks only, so a UTC value and a
    /// local value with the same ticks match. String fields compare by value and case.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.DateTime != second.DateTime) return false;
      if (first.System != second.System) return false;
      if (first.Action != second.Action) return false;
      if (first.Message != second.Message) return false;
      if (first.Description != second.Description) return false;
      if (first.FullException != second.FullException) return false;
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
