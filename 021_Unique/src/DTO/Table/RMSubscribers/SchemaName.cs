/*
 * Supplies the RMSubscribers table and column names in two forms: SchemaDef holds them as
 * compile-time constants that attributes can use, and SchemaName returns them from instance
 * methods that can prefix the table name.
 */
namespace Unique.DTO.Table.RMSubscribers
{
  public class SchemaDef
  {
    public const string TableOrViewName		= "RMSubscribers";
    public const string FdGUID		= "GUID";
    public const string FdRMGuid		= "RMGuid";
    public const string FdSubscriberGUID		= "SubscriberGUID";
  }
  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "RMSubscribers";
    }
    /// <summary>
    /// Passing true gives the qualified form "RMSubscribers.GUID". The default false gives the bare
    /// "GUID".
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string fnGUID = "GUID";
      if (includeTableName)
      {
        fnGUID = "RMSubscribers." + fnGUID;
      }
      return fnGUID;
    }
    public string FnRMGuid(bool includeTableName = false)
    {
      string fnRMGuid = "RMGuid";
      if (includeTableName)
      {
        fnRMGuid = "RMSubscribers." + fnRMGuid;
      }
      return fnRMGuid;
    }
    public string FnSubscriberGUID(bool includeTableName = false)
    {
      string fnSubscriberGUID = "SubscriberGUID";
      if (includeTableName)
      {
        fnSubscriberGUID = "RMSubscribers." + fnSubscriberGUID;
      }
      return fnSubscriberGUID;
    }
  }
}
