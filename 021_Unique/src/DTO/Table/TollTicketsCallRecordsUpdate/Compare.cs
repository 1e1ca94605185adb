/*
 * Treats two TollTicketsCallRecordsUpdate rows as equal only when GUID and both byte fields match;
 * a null argument throws.
 */
namespace Unique.DTO.Table.TollTicketsCallRecordsUpdate
{
  public class Compare
  {
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID)
        return false;
      else if (first.CallRecordUpdateStatus != second.CallRecordUpdateStatus)
        return false;
      else if (first.TollTicketType != second.TollTicketType)
        return false;

      return true;
    }
  }
}
