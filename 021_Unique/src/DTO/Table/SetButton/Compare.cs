/*
 * Decides whether two SetButton rows hold identical values by comparing the five mapped columns in
 * turn.
 */
namespace Unique.DTO.Table.SetButton {
    public class Compare {
        /// <summary>
        /// Returns false at the first differing field. Both arguments are read without a null
        /// check, so neither may be null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if(first.GUID != second.GUID)                                       return false;
            if(first.SetGUID != second.SetGUID)                                 return false;
            if(first.ButtonNumber != second.ButtonNumber)                       return false;
            if(first.ButtonType != second.ButtonType)                           return false;
            if(first.ButtonChannel != second.ButtonChannel)                     return false;

            return true;
        }
    }
}
