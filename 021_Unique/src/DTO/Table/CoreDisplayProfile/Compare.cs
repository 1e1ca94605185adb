/*
 * Tests two CoreDisplayProfile rows for equality on all six columns, returning false at the first
 * difference; names compare case-sensitively and two null names count as equal.
 */
using System.ComponentModel;

namespace Unique.DTO.Table.CoreDisplayProfile
{
  public class Compare
  {
      public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
              if (first.GUID != second.GUID) return false;
              if (first.ProfileGUID != second.ProfileGUID) return false;
              if (first.DisplayGUID != second.DisplayGUID) return false;
              if (first.StandardFieldName != second.StandardFieldName) return false;
              if (first.Visible != second.Visible) return false;
              if (first.ReadOnly != second.ReadOnly) return false;
            return true;
        }
  }
}
