/*
 * Names the TollTicketsCallRecordsUpdate table and its three columns for the DTOBasic attributes
 * and SchemaName.
 */
namespace Unique.DTO.Table.TollTicketsCallRecordsUpdate
{
  public class SchemaDef
  {
    public const string TableOrViewName = "TollTicketsCallRecordsUpdate";

    public const string FdGUID = "GUID";

    public const string FdCallRecordUpdateStatus = "Call_Record_Update_Status";

    public const string FdTollTicketType = "Toll_Ticket_Type";
  }
}
