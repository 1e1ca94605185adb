/*
 * Reports whether two TollTicketMain rows are equal across all nine DTOBasic properties, stopping
 * at the first mismatch. String fields compare by ordinal, case-sensitive value. For the nullable
 * date-times, two nulls count as equal, and DateTime equality looks only at ticks, not at Kind.
 */
namespace Unique.DTO.Table.TollTicketMain
{
  public class Compare
  {
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID)
        return false;
      else if (first.IDNumber != second.IDNumber)
        return false;
      else if (first.OpeningOperatorNumber != second.OpeningOperatorNumber)
        return false;
      else if (first.OpeningDateTime != second.OpeningDateTime)
        return false;
      else if (first.ClosingOperatorNumber != second.ClosingOperatorNumber)
        return false;
      else if (first.ClosingDateTime != second.ClosingDateTime)
        return false;
      else if (first.TicketType != second.TicketType)
        return false;
      else if (first.TicketStatus != second.TicketStatus)
        return false;
      else if (first.TollTicketComments != second.TollTicketComments)
        return false;

      return true;
    }
  }
}
