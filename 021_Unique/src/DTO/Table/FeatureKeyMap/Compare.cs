using System;

namespace Unique.DTO.Table.FeatureKeyMap
{
    /// <summary>
    /// The compare class is used to centralize the comparison of
    /// the properties of like DTOs as defined in the table schema.
    /// All properties in the DTO are compared. A IsMatch() method
    /// is provided for each pair of DTO types needed.
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Returns true if all properties are equivalent
        /// </summary>
        /// <param name="first">The first DTO to test</param>
        /// <param name="second">The second DTO to test</param>
        /// <returns>True if the DTOs are the same</returns>
        public static Boolean IsMatch(Unique.DTO.Table.FeatureKeyMap.DTOBasic first, Unique.DTO.Table.FeatureKeyMap.DTOBasic second)
        {
            // A null argument throws NullReferenceException. The check stops at the first
            // difference.
            if (first.GUID != second.GUID) return false;
            if (first.RelatedSwitchGUID != second.RelatedSwitchGUID) return false;
            // Ordinal, case-sensitive comparison of the whole map text; null equals only null.
            if (first.FeatureKeyMap != second.FeatureKeyMap) return false;
            if (first.SwitchType != second.SwitchType) return false;


            return true;
        }
    }

}
