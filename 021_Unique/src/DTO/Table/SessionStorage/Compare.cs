/*
 * Tests two session storage rows for equality by key, last update time, description and JSON text.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.SessionStorage
{
  /// <summary>
  /// Contains methods for comparing two DTO objects.
  /// </summary>
  public class Compare
  {
    #region [ Methods ]
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.LastUpdate != second.LastUpdate) return false;
      if (first.Description != second.Description) return false;
      // JSON is compared as raw text, so equal data with different spacing or key order does not
      // match.
      if (first.JsonData != second.JsonData) return false;
      return true;
    }
    #endregion
  }
}
