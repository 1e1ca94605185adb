/*
 * Checks two TypeOfService rows for equality over all six DTOBasic properties, returning false at
 * the first difference. Strings compare ordinally and case-sensitively, and two null
 * ImportChargeTypeOverride values count as equal.
 */
namespace Unique.DTO.Table.TypeOfService
{
  public class Compare
  {
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID)
        return false;
      else if (first.TypeofServiceName != second.TypeofServiceName)
        return false;
      else if (first.TypeofServiceID != second.TypeofServiceID)
        return false;
      else if (first.Description != second.Description)
        return false;
      else if (first.MissionFunded != second.MissionFunded)
        return false;
      else if (first.ImportChargeTypeOverride != second.ImportChargeTypeOverride)
        return false;

      return true;
    }
  }
}
