/*
 * Names the TollTicketControlNumbers table and its five columns. Both the DTOBasic attributes and
 * SchemaName read these constants, so renames are made here.
 */
namespace Unique.DTO.Table.TollTicketControlNumbers
{
  public class SchemaDef
  {
    public const string TableOrViewName = "TollTicketControlNumbers";

    public const string FdGUID = "GUID";

    public const string FdControlNumber = "Control_Number";

    public const string FdStatus = "Status";

    public const string FdTCOGuid = "TCOGuid";

    public const string FdDateStampForDeleteIn13Months = "Date_Stamp_For_Delete_In_13_Months";
  }
}
