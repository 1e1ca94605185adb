/*
 * Names the TollTicketMain table and its nine columns. IDNumber is the one multi-word column name
 * without underscores, so column names cannot be derived from the C# names by inserting
 * underscores.
 */
namespace Unique.DTO.Table.TollTicketMain
{
  public class SchemaDef
  {
    public const string TableOrViewName = "TollTicketMain";

    public const string FdGUID = "GUID";

    public const string FdIDNumber = "IDNumber";

    public const string FdOpeningOperatorNumber = "Opening_Operator_Number";

    public const string FdOpeningDateTime = "Opening_Date_Time";

    public const string FdClosingOperatorNumber = "Closing_Operator_Number";

    public const string FdClosingDateTime = "Closing_Date_Time";

    public const string FdTicketType = "Ticket_Type";

    public const string FdTicketStatus = "Ticket_Status";

    public const string FdTollTicketComments = "Toll_Ticket_Comments";
  }
}
