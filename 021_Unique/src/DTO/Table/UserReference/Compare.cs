/*
 * Compares two user-account records column by column across all twenty-one mapped fields,
 * returning false at the first difference and true only when every field matches.
 */
namespace Unique.DTO.Table.UserReference
{
  public class Compare
  {
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      // String fields compare by ordinal value with case, so "A@x" and "a@x" differ; two nulls are
      // equal, but null and an empty string are not.
      if (first.EmailAddress != second.EmailAddress) return false;
      if (first.Password != second.Password) return false;
      if (first.RandomSaltValue != second.RandomSaltValue) return false;
      if (first.IsEmailAddressValidated != second.IsEmailAddressValidated) return false;
      // Nullable dates are equal when both are null and differ when only one is; DateTime equality
      // looks at ticks only, so Kind is ignored.
      if (first.LastActivityDate != second.LastActivityDate) return false;
      if (first.LastLoginDate != second.LastLoginDate) return false;
      if (first.LastPasswordChangeDate != second.LastPasswordChangeDate) return false;
      if (first.LastLoginLocation != second.LastLoginLocation) return false;
      if (first.CreationDate != second.CreationDate) return false;
      if (first.IsLockedOut != second.IsLockedOut) return false;
      if (first.LastLockedOutDate != second.LastLockedOutDate) return false;
      if (first.FailedPasswordAttemptCount != second.FailedPasswordAttemptCount) return false;
      if (first.FailedPasswordAttemptWindowStart != second.FailedPasswordAttemptWindowStart) return false;
      if (first.PublicOrganizationGUID != second.PublicOrganizationGUID) return false;
      if (first.FirstName != second.FirstName) return false;
      if (first.LastName != second.LastName) return false;
      if (first.PhoneNumber != second.PhoneNumber) return false;
      if (first.AltPhoneNumber != second.AltPhoneNumber) return false;
      if (first.FaxPhoneNumber != second.FaxPhoneNumber) return false;
      if (first.Comment != second.Comment) return false;

      return true;
    }
  }
}
