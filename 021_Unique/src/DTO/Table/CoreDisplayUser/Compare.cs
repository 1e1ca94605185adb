
/*
 * Compares two CoreDisplayUser rows on all five columns in declaration order and returns false at
 * the first difference, true only when every one matches.
 */
namespace Unique.DTO.Table.CoreDisplayUser
{
  public class Compare
  {
      public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
              if (first.GUID != second.GUID) return false;
              if (first.UserGUID != second.UserGUID) return false;
              if (first.DisplayGUID != second.DisplayGUID) return false;
              if (first.StandardFieldName != second.StandardFieldName) return false;
              if (first.Visible != second.Visible) return false;
            return true;
        }
  }
}
