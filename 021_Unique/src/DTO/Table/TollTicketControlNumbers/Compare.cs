/*
 * Decides whether two TollTicketControlNumbers rows hold equal values by checking all five
 * DTOBasic properties in turn and returning false at the first difference.
 */
namespace Unique.DTO.Table.TollTicketControlNumbers
{
  public class Compare
  {
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      // A null argument throws NullReferenceException at this first property read.
      if (first.GUID != second.GUID)
        return false;
      else if (first.ControlNumber != second.ControlNumber)
        return false;
      else if (first.Status != second.Status)
        return false;
      else if (first.TCOGuid != second.TCOGuid)
        return false;
      else if (first.DateStampForDeleteIn13Months != second.DateStampForDeleteIn13Months)
        return false;

      return true;
    }
  }
}
