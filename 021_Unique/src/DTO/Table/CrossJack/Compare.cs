
/*
 * Checks two CrossJack rows for equality on the key and all four location columns; Floor, Room and
 * Jack compare as case-sensitive strings.
 */
namespace Unique.DTO.Table.CrossJack
{
  public class Compare
  {
      public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
              if (first.CrossConnectGUID != second.CrossConnectGUID) return false;
              if (first.BuildingGUID != second.BuildingGUID) return false;
              if (first.Floor != second.Floor) return false;
              if (first.Room != second.Room) return false;
              if (first.Jack != second.Jack) return false;
            return true;
        }
  }
}
