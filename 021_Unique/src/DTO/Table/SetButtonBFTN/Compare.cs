/*
 * Two SetButtonBFTN rows match when SetButtonGUID and BFTN are equal. BFTN uses ordinal,
 * case-sensitive string equality.
 */
namespace Unique.DTO.Table.SetButtonBFTN {

    public class Compare {
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if (first.SetButtonGUID != second.SetButtonGUID)                    return false;
            if (first.BFTN != second.BFTN)                return false;

            return true;
        }
    }
}
