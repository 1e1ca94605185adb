/*
 * Tests two SwitchFeatureCode records for equal values across all 15 properties of DTOBasic. It
 * returns false at the first difference and true only if nothing differs.
 */
namespace Unique.DTO.Table.SwitchFeatureCode {
    public class Compare {
        /// <summary>
        /// Both arguments must be non-null. GUID is compared too, although it is not part of the
        /// table's key, so two rows with the same key but different GUIDs do not match. Nullable
        /// fields are equal when both are null, and strings compare ordinally.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if (first.GUID != second.GUID) return false;
            if (first.FeatureGUID != second.FeatureGUID) return false;
            if (first.SwitchType != second.SwitchType) return false;
            if (first.AddFeatureCode != second.AddFeatureCode) return false;
            if (first.DeleteFeatureCode != second.DeleteFeatureCode) return false;
            if (first.GroupFeatureName != second.GroupFeatureName) return false;
            if (first.ManufacturerFeatureName != second.ManufacturerFeatureName) return false;
            if (first.SwitchFeatureSectionGUID != second.SwitchFeatureSectionGUID) return false;
            if(first.FeatureCategory != second.FeatureCategory) return false;
            if(first.AddSortOrder != second.AddSortOrder) return false;
            if(first.DeleteSortOrder != second.DeleteSortOrder) return false;
            if(first.HybridDigital != second.HybridDigital) return false;
            if (first.COSFeatureGUID != second.COSFeatureGUID) return false;
            if (first.DisplayNamePreference != second.DisplayNamePreference) return false;
            if(first.PrimaryElementDelimiter != second.PrimaryElementDelimiter) return false;
            return true;
        }
    }
}
