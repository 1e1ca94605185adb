
/*
 * Reports whether two CoreDisplaySystem rows agree on GUID, DisplayGUID, Standard_Field_Name and
 * Visible, stopping at the first mismatch.
 */
namespace Unique.DTO.Table.CoreDisplaySystem
{
  public class Compare
  {
      public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
              if (first.GUID != second.GUID) return false;
              if (first.DisplayGUID != second.DisplayGUID) return false;
              if (first.StandardFieldName != second.StandardFieldName) return false;
              if (first.Visible != second.Visible) return false;
            return true;
        }
  }
}
