/*
 * Two SetButtonTempFeatureAdds rows match when SetMainGUID and both key columns are equal.
 * Checking stops at the first difference.
 */
namespace Unique.DTO.Table.SetButtonTempFeatureAdds {

    public class Compare {
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if (first.SetMainGUID != second.SetMainGUID)                    return false;
            if (first.SetButtonGUID != second.SetButtonGUID)                return false;
            if (first.SwitchFeatureCodeGUID != second.SwitchFeatureCodeGUID) return false;

            return true;
        }
    }
}
