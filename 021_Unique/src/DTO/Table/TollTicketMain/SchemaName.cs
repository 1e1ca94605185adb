/*
 * Builds identifiers for TollTicketMain columns. Each Fn method starts from its SchemaDef
 * constant, and only when includeTableName is true does it prepend TableOrViewName() and a dot. No
 * state is shared, so calls can come in any order and on any instance.
 */
namespace Unique.DTO.Table.TollTicketMain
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

    /// <summary>
    /// FnIDNumber(true) gives "TollTicketMain.IDNumber", and the default false gives "IDNumber".
    /// </summary>
    public string FnIDNumber(bool includeTableName = false)
    {
      string s = SchemaDef.FdIDNumber;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnOpeningOperatorNumber(bool includeTableName = false)
    {
      string s = SchemaDef.FdOpeningOperatorNumber;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    /// <summary>
    /// FnOpeningDateTime() gives "Opening_Date_Time", the stored column name, which differs from
    /// the DTOBasic property name OpeningDateTime.
    /// </summary>
    public string FnOpeningDateTime(bool includeTableName = false)
    {
      string s = SchemaDef.FdOpeningDateTime;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnClosingOperatorNumber(bool includeTableName = false)
    {
      string s = SchemaDef.FdClosingOperatorNumber;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnClosingDateTime(bool includeTableName = false)
    {
      string s = SchemaDef.FdClosingDateTime;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnTicketType(bool includeTableName = false)
    {
      string s = SchemaDef.FdTicketType;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnTicketStatus(bool includeTableName = false)
    {
      string s = SchemaDef.FdTicketStatus;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    /// <summary>
    /// FnTollTicketComments(true) gives "TollTicketMain.Toll_Ticket_Comments"; no brackets are
    /// added, so callers that need quoted identifiers add them.
    /// </summary>
    public string FnTollTicketComments(bool includeTableName = false)
    {
      string s = SchemaDef.FdTollTicketComments;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }
  }
}
