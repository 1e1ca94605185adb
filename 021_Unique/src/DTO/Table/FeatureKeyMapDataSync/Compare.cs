using System;

namespace Unique.DTO.Table.FeatureKeyMapDataSync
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
        public static Boolean IsMatch(Unique.DTO.Table.FeatureKeyMapDataSync.DTOBasic first, Unique.DTO.Table.FeatureKeyMapDataSync.DTOBasic second)
        {
            // Both arguments must be non-null; a null one throws NullReferenceException. The first
            // column that differs ends the check.
            if (first.GUID != second.GUID) return false;
            if (first.SyncProjectGUID != second.SyncProjectGUID) return false;
            if (first.ProcessingState != second.ProcessingState) return false;
            if (first.RecordState != second.RecordState) return false;
            // String != compares by value, ordinal and case-sensitive: "Done" and "done" differ,
            // and null differs from any non-null text.
            if (first.Status != second.Status) return false;
            // Lifted comparison: null equals null, and null never equals a value.
            if (first.FeatureKeyMapFeatIndexGUID != second.FeatureKeyMapFeatIndexGUID) return false;
            if (first.FeatureKeyMapFeatIndexGUIDCAIRS != second.FeatureKeyMapFeatIndexGUIDCAIRS) return false;
            if (first.FkmGUID != second.FkmGUID) return false;
            if (first.FkmGUIDCAIRS != second.FkmGUIDCAIRS) return false;
            if (first.ButtonNumber != second.ButtonNumber) return false;
            if (first.ButtonNumberCAIRS != second.ButtonNumberCAIRS) return false;
            if (first.ButtonType != second.ButtonType) return false;
            if (first.ButtonTypeCAIRS != second.ButtonTypeCAIRS) return false;
            if (first.FeatureGUID != second.FeatureGUID) return false;
            if (first.FeatureGUIDCAIRS != second.FeatureGUIDCAIRS) return false;
            if (first.Activator != second.Activator) return false;
            if (first.ActivatorCAIRS != second.ActivatorCAIRS) return false;
            if (first.Indicator != second.Indicator) return false;
            if (first.IndicatorCAIRS != second.IndicatorCAIRS) return false;
            if (first.GroupNumber != second.GroupNumber) return false;
            if (first.GroupNumberCAIRS != second.GroupNumberCAIRS) return false;
            if (first.IgnoreOnInstall != second.IgnoreOnInstall) return false;
            if (first.IgnoreOnInstallCAIRS != second.IgnoreOnInstallCAIRS) return false;
            if (first.AddonNumber != second.AddonNumber) return false;
            if (first.AddonNumberCAIRS != second.AddonNumberCAIRS) return false;


            // Reached only when all 25 columns agree, plain and _CAIRS alike. A new column needs
            // its own line here or it is not compared.
            return true;
        }

    }

}
