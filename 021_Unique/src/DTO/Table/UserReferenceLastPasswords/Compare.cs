/*
 * Checks whether two password-history entries are equal on all four columns, testing the composite
 * key fields first and stopping at the first mismatch.
 */
namespace Unique.DTO.Table.UserReferenceLastPasswords
{

  public class Compare
  {
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.UserReferenceGUID != second.UserReferenceGUID) return false;
      if (first.ChangeDate != second.ChangeDate) return false;
      if (first.Password != second.Password) return false;
      if (first.RandomSaltValue != second.RandomSaltValue) return false;

      return true;
    }

  }
}
