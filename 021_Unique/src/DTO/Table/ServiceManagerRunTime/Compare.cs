/*
 * Tests two run-time rows for equality by comparing the key, the service manager reference and the
 * desired run time.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ServiceManagerRunTime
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
      if (first.ServiceManagerGUID != second.ServiceManagerGUID) return false;
      // Two null run times count as equal; null against any value does not.
      if (first.DesiredRunDateandTime != second.DesiredRunDateandTime) return false;
      return true;
    }
    #endregion
  }
}
