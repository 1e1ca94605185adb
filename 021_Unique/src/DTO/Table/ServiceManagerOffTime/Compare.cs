/*
 * Tests two off-time rows for equality by comparing their key, service reference, day number and
 * start and end hour and minute, one field at a time.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ServiceManagerOffTime
{
  /// <summary>
  /// Contains methods for comparing two DTO objects.
  /// </summary>
  public class Compare
  {
    #region [ Methods ]
    /// <summary>
    /// Returns false at the first differing field; a null argument throws NullReferenceException at
    /// the GUID check.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.ServiceGUID != second.ServiceGUID) return false;
      if (first.DayOfWeek != second.DayOfWeek) return false;
      if (first.OffStartHour != second.OffStartHour) return false;
      if (first.OffStartMinute != second.OffStartMinute) return false;
      if (first.OffEndHour != second.OffEndHour) return false;
      if (first.OffEndMinute != second.OffEndMinute) return false;
      return true;
    }
    #endregion
  }
}
