using System;

namespace Unique.DTO.Table.FeatureKeyMapFeatIndex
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
        public static Boolean IsMatch(Unique.DTO.Table.FeatureKeyMapFeatIndex.DTOBasic first, Unique.DTO.Table.FeatureKeyMapFeatIndex.DTOBasic second)
        {
            // Both arguments must be non-null; a null first or second throws
            // NullReferenceException here. The checks stop at the first column that differs.
            if (first.GUID != second.GUID) return false;
            if (first.FkmGUID != second.FkmGUID) return false;
            if (first.ButtonNumber != second.ButtonNumber) return false;
            if (first.ButtonType != second.ButtonType) return false;
            if (first.FeatureGUID != second.FeatureGUID) return false;
            // Nullable fields use lifted comparison, so two nulls are equal and null never equals
            // false or 0.
            if (first.Activator != second.Activator) return false;
            if (first.Indicator != second.Indicator) return false;
            if (first.GroupNumber != second.GroupNumber) return false;
            if (first.IgnoreOnInstall != second.IgnoreOnInstall) return false;
            if (first.AddonNumber != second.AddonNumber) return false;


            // Reached only when all ten columns agree, GUID included. A new column needs its own
            // line here or it is never compared.
            return true;
        }
    }

}
