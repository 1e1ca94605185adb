/*
 * Gives TollTicketsCallRecordsUpdate column names, either bare or, when includeTableName is true,
 * prefixed with the table name and a dot.
 */
namespace Unique.DTO.Table.TollTicketsCallRecordsUpdate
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
    /// FnCallRecordUpdateStatus(true) gives
    /// "TollTicketsCallRecordsUpdate.Call_Record_Update_Status", and FnCallRecordUpdateStatus()
    /// gives just "Call_Record_Update_Status".
    /// </summary>
    public string FnCallRecordUpdateStatus(bool includeTableName = false)
    {
      string s = SchemaDef.FdCallRecordUpdateStatus;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnTollTicketType(bool includeTableName = false)
    {
      string s = SchemaDef.FdTollTicketType;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }
  }
}
