/*
 * Maps the ServiceManagerLoggingDetail table onto the DTOBasic row class. The row is keyed by GUID
 * and carries a second Guid column, ServiceManagerLogGUID, beside the timestamp, source and
 * message fields. Each column name appears twice, as a SchemaDef constant for the mapping
 * attributes and as a literal in a SchemaName method, so renaming means two edits. Query.GetHelper
 * pairs the row type with SchemaName, while Copy and Compare.IsMatch act on rows already loaded.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.ServiceManagerLoggingDetail
{
  public class SchemaDef
  {
    public const string TableOrViewName		= "ServiceManagerLoggingDetail";
    public const string FdGUID		= "GUID";
    public const string FdServiceManagerLogGUID		= "ServiceManagerLogGUID";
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
      return "ServiceManagerLoggingDetail";
    }
    /// <summary>
    /// Each Fn method returns the bare name by default, or prefixes the table when includeTableName
    /// is true; FnServiceManagerLogGUID(true) gives
    /// "ServiceManagerLoggingDetail.ServiceManagerLogGUID".
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string fnGUID = "GUID";
      if (includeTableName)
      {
        fnGUID = "ServiceManagerLoggingDetail." + fnGUID;
      }
      return fnGUID;
    }
    public string FnServiceManagerLogGUID(bool includeTableName = false)
    {
      string fnServiceManagerLogGUID = "ServiceManagerLogGUID";
      if (includeTableName)
      {
        fnServiceManagerLogGUID = "ServiceManagerLoggingDetail." + fnServiceManagerLogGUID;
      }
      return fnServiceManagerLogGUID;
    }
    public string FnDateTime(bool includeTableName = false)
    {
      string fnDateTime = "Date_Time";
      if (includeTableName)
      {
        fnDateTime = "ServiceManagerLoggingDetail." + fnDateTime;
      }
      return fnDateTime;
    }
    public string FnSystem(bool includeTableName = false)
    {
      string fnSystem = "System";
      if (includeTableName)
      {
        fnSystem = "ServiceManagerLoggingDetail." + fnSystem;
      }
      return fnSystem;
    }
    public string FnAction(bool includeTableName = false)
    {
      string fnAction = "Action";
      if (includeTableName)
      {
        fnAction = "ServiceManagerLoggingDetail." + fnAction;
      }
      return fnAction;
    }
    public string FnMessage(bool includeTableName = false)
    {
      string fnMessage = "Message";
      if (includeTableName)
      {
        fnMessage = "ServiceManagerLoggingDetail." + fnMessage;
      }
      return fnMessage;
    }
    public string FnDescription(bool includeTableName = false)
    {
      string fnDescription = "Description";
      if (includeTableName)
      {
        fnDescription = "ServiceManagerLoggingDetail." + fnDescription;
      }
      return fnDescription;
    }
    public string FnFullException(bool includeTableName = false)
    {
      string fnFullException = "FullException";
      if (includeTableName)
      {
        fnFullException = "ServiceManagerLoggingDetail." + fnFullException;
      }
      return fnFullException;
    }
  }
  /// <summary>
  /// Under ExplicitColumns, NPoco maps only properties that carry its Column attribute, so new
  /// properties need it and a matching ColumnAttribute.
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
    /// <summary>
    /// ServiceManagerLogGUID is a non-nullable Guid, so each row always holds some value in it.
    /// </summary>
    [ColumnAttribute(SchemaDef.FdServiceManagerLogGUID)]
    [NPoco.Column(SchemaDef.FdServiceManagerLogGUID)]
    public Guid ServiceManagerLogGUID { get; set; }
    /// <summary>
    /// DateTime maps to the "Date_Time" column, so SQL text must use SchemaDef.FdDateTime or
    /// FnDateTime rather than the property name.
    /// </summary>
    [ColumnAttribute(SchemaDef.FdDateTime)]
    [NPoco.Column(SchemaDef.FdDateTime)]
    public DateTime DateTime { get; set; }
    /// <summary>
    /// Inside DTOBasic the simple name System now means this property, so members added here need
    /// global::System to reach the namespace.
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
    /// MemberwiseClone makes a shallow copy. All properties are value types or strings, so setting
    /// one on the copy leaves the original unchanged.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
  }
  public class Compare
  {
    /// <summary>
    /// Both arguments must be non-null. Checks run in declaration order and stop at the first
    /// difference. DateTime equality compares ticks and ignores Kind, and strings compare by value
    /// and case.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.ServiceManagerLogGUID != second.ServiceManagerLogGUID) return false;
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
