/*
 * Tests two reserved-item records for equality over all seven columns, returning false at the
 * first difference; the nullable ButtonNumber matches only when both values are null or both hold
 * the same number.
 */
namespace Unique.DTO.Table.UserReservedItems {

  public class Compare
  {
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.AssignmentGUID != second.AssignmentGUID) return false;
      if (first.TableName != second.TableName) return false;
      if (first.ButtonNumber != second.ButtonNumber) return false;
      if (first.ItemGUID != second.ItemGUID) return false;
      if (first.UserGUID != second.UserGUID) return false;
      if (first.DateTime != second.DateTime) return false;

      return true;
    }
  }
}
