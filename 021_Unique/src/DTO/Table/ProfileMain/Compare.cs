namespace Unique.DTO.Table.ProfileMain
{
    /// <summary>
    /// A collection of comparison methods for the Profile_Main table/view
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Returns a value indicating whether two Profile_Main objects are equivalent
        /// </summary>
        /// <param name="first"></param>
        /// <param name="second"></param>
        /// <returns></returns>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // All five columns must be equal. There is no null check on first or second, so
            // passing null throws NullReferenceException.
            if (first.GUID != second.GUID) return false;
            // This is an ordinal, case-sensitive test, so "Admin" and "admin" are different
            // profiles here.
            if (first.ProfileName != second.ProfileName) return false;
            // Null and an empty Description count as different here, so a row read back with "" in
            // place of null will not match.
            if (first.Description != second.Description) return false;
            if (first.LimitByOwnership != second.LimitByOwnership) return false;
            if (first.Disabled != second.Disabled) return false;

            return true;
        }
    }
}
