/*
 * Builds TypeOfService column identifiers. Each Fn method reads its SchemaDef constant and, when
 * includeTableName is true, prefixes TableOrViewName() and a dot. The methods keep no state, and
 * none of them quotes or brackets the result.
 */
namespace Unique.DTO.Table.TypeOfService
{
  public class SchemaName
  {
    public string TableOrViewName()
    {
      return SchemaDef.TableOrViewName;
    }

    public string FnGUID(bool includeTableName = false)
    {
      string s = SchemaDef.FdGUID;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnTypeofServiceName(bool includeTableName = false)
    {
      string s = SchemaDef.FdTypeofServiceName;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    /// <summary>
    /// FnTypeofServiceID(true) gives "TypeOfService.Type_of_Service_ID", mixing the table's "Of"
    /// with the column's "of".
    /// </summary>
    public string FnTypeofServiceID(bool includeTableName = false)
    {
      string s = SchemaDef.FdTypeofServiceID;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    /// <summary>
    /// FnDescription() gives "Description"; pass true wherever a joined table could also have a
    /// Description column.
    /// </summary>
    public string FnDescription(bool includeTableName = false)
    {
      string s = SchemaDef.FdDescription;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnMissionFunded(bool includeTableName = false)
    {
      string s = SchemaDef.FdMissionFunded;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnImportChargeTypeOverride(bool includeTableName = false)
    {
      string s = SchemaDef.FdImportChargeTypeOverride;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }
  }
}
