namespace Unique.DTO.Table.ProfileActionAssoc
{
    /// <summary>
    /// A collection of comparison methods for the ProfileActionAssoc table/view
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Returns a value indicating whether two ProfileActionAssoc objects are equivalent
        /// </summary>
        /// <param name="first"></param>
        /// <param name="second"></param>
        /// <returns></returns>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Every column is compared, including GUID. Two rows with the same key but different
            // GUIDs do not match. There is no null check, so a null argument throws
            // NullReferenceException.
            if (first.GUID != second.GUID) return false;
            if (first.ProfileGUID != second.ProfileGUID) return false;
            // The string != test is ordinal and case-sensitive, so "Edit" and "edit" do not match.
            // Two null keys do match.
            if (first.ActionKey != second.ActionKey) return false;
            if (first.Enabled != second.Enabled) return false;
            if (first.Visible != second.Visible) return false;

            return true;
        }
    }
}
