
/*
 * Treats two CoreFieldName rows as matching when both Standard_Name and Custom_Name are equal,
 * case-sensitively.
 */
namespace Unique.DTO.Table.CoreFieldName
{
  public class Compare
  {
      public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
              if (first.StandardName != second.StandardName) return false;
              if (first.CustomName != second.CustomName) return false;
            return true;
        }
  }
}
