/*
 * Reports whether two profile-association records match on every column, returning false at the
 * first differing field; null arguments throw.
 */
namespace Unique.DTO.Table.UserProfileAssoc
{
  public class Compare
  {
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.ProfileGUID != second.ProfileGUID) return false;
      if (first.UserGUID != second.UserGUID) return false;
      if (first.PrecedenceLevel != second.PrecedenceLevel) return false;

      return true;
    }
  }
}
