/*
 * Treats two UCEState rows as equal only when SwitchGUID, LastUpdated, CurrentStatus and
 * LastCollected all match, checked in that order with an early false.
 */
namespace Unique.DTO.Table.UCEState
{
  public class Compare
  {
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.SwitchGUID != second.SwitchGUID)
        return false;
      else if (first.LastUpdated != second.LastUpdated)
        return false;
      else if (first.CurrentStatus != second.CurrentStatus)
        return false;
      else if (first.LastCollected != second.LastCollected)
        return false;

      return true;
    }
  }
}
