/*
 * Compares two SetButtonFeatures rows across all five columns and returns false at the first
 * difference.
 */
namespace Unique.DTO.Table.SetButtonFeatures {

    public class Compare {
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if (first.SetButtonFeaturesGUID != second.SetButtonFeaturesGUID) return false;
            if (first.SetButtonGUID != second.SetButtonGUID)                 return false;
            if (first.SwitchFeatureGUID != second.SwitchFeatureGUID)         return false;
            if (first.SwitchFeatureText != second.SwitchFeatureText)         return false;
            // SwitchFeatureCodeGUID is nullable. Two nulls compare equal, while null against any
            // Guid, even Guid.Empty, compares unequal.
            if (first.SwitchFeatureCodeGUID != second.SwitchFeatureCodeGUID) return false;

            return true;
        }
    }
}
