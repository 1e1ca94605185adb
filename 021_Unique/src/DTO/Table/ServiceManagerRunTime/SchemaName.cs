using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ServiceManagerRunTime
{
  /// <summary>
  /// Returns ServiceManagerRunTime SQL names, with the table prefix only on request.
  /// </summary>
  public class SchemaName
  {
    /// <summary>
    /// The SQL name of this structure.
    /// </summary>
    public string TableOrViewName()
    {
      return SchemaDef.TableOrViewName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnGUID(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdGUID;
      // Joined with a single dot and no brackets; true gives "ServiceManagerRunTime.GUID".
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnServiceManagerGUID(bool includeTableName=false)
    {
      // This column has the same name as the ServiceManagerStatus key, "ServiceManagerGUID", so
      // the bare name is ambiguous in a query that joins both tables.
      string fieldName = SchemaDef.FdServiceManagerGUID;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnDesiredRunDateandTime(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdDesiredRunDateandTime;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
  }
}
