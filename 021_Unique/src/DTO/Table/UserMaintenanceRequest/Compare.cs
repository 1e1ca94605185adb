/*
 * Decides whether two maintenance-request records hold identical values by comparing every mapped
 * column in turn and stopping at the first difference.
 */
namespace Unique.DTO.Table.UserMaintenanceRequest
{
  public class Compare
  {
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      // A null argument throws here, before any comparison is made.
      if (first.GUID != second.GUID) return false;
      if (first.UserLoginGUID != second.UserLoginGUID) return false;
      if (first.RequestDateTime != second.RequestDateTime) return false;
      if (first.EmailSentDateTime != second.EmailSentDateTime) return false;
      if (first.CompletedDateTime != second.CompletedDateTime) return false;
      if (first.MaintenanceOperationID != second.MaintenanceOperationID) return false;

      return true;
    }
  }
}
