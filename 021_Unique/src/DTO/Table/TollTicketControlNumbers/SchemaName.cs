/*
 * Turns the TollTicketControlNumbers column constants into identifiers. They are bare by default,
 * or prefixed with the table name and a dot when includeTableName is true. The class holds no
 * state, and each method only reads SchemaDef.
 */
namespace Unique.DTO.Table.TollTicketControlNumbers
{
  public class SchemaName
  {
    public string TableOrViewName()
    {
      return SchemaDef.TableOrViewName;
    }

    /// <summary>
    /// FnGUID(true) gives "TollTicketControlNumbers.GUID"; other tables also have a GUID column, so
    /// this form keeps them apart.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string s = SchemaDef.FdGUID;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnControlNumber(bool includeTableName = false)
    {
      string s = SchemaDef.FdControlNumber;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnStatus(bool includeTableName = false)
    {
      string s = SchemaDef.FdStatus;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnTCOGuid(bool includeTableName = false)
    {
      string s = SchemaDef.FdTCOGuid;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    /// <summary>
    /// FnDateStampForDeleteIn13Months(true) gives
    /// "TollTicketControlNumbers.Date_Stamp_For_Delete_In_13_Months", with no brackets or quotes
    /// added.
    /// </summary>
    public string FnDateStampForDeleteIn13Months(bool includeTableName = false)
    {
      string s = SchemaDef.FdDateStampForDeleteIn13Months;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }
  }
}
