/*
 * Tests two status rows for equality over all nine fields, starting with the ServiceManagerGUID
 * key, since this table has no separate GUID column.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ServiceManagerStatus
{
  /// <summary>
  /// Contains methods for comparing two DTO objects.
  /// </summary>
  public class Compare
  {
    #region [ Methods ]
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.ServiceManagerGUID != second.ServiceManagerGUID) return false;
      // Each nullable field matches when both sides are null or both hold equal values; null
      // against a value fails.
      if (first.DateLastStarted != second.DateLastStarted) return false;
      if (first.DateLastCompleted != second.DateLastCompleted) return false;
      if (first.LastReportedStatus != second.LastReportedStatus) return false;
      if (first.StatusLastUpdatedDate != second.StatusLastUpdatedDate) return false;
      if (first.ProcessCurrentRecord != second.ProcessCurrentRecord) return false;
      if (first.TotalRecordsToProcess != second.TotalRecordsToProcess) return false;
      // String comparison is ordinal and case-sensitive; null and empty text differ.
      if (first.AdditionalProcessInformation != second.AdditionalProcessInformation) return false;
      if (first.NextExpectedProcessRunTime != second.NextExpectedProcessRunTime) return false;
      return true;
    }
    #endregion
  }
}
