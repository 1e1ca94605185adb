
/*
 * Decides whether two CoreDisplayKey rows hold equal GUID and Display_Key values, checked in that
 * order.
 */
namespace Unique.DTO.Table.CoreDisplayKey
{
  public class Compare
  {
      public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
              if (first.GUID != second.GUID) return false;
              if (first.DisplayKey != second.DisplayKey) return false;
            return true;
        }
  }
}
