/*
 * Reports whether two CALTETIXTelephonyArea rows hold the same values. It tests all nine DTOBasic
 * properties and returns false at the first difference.
 */
namespace Unique.DTO.Table.CALTETIXTelephonyArea
{
    public class Compare
    {
        /// <summary>
        /// Neither argument may be null, because the first property read would throw. The five
        /// string properties compare by exact, case-sensitive value, so an area code stored as
        /// "020" does not match "20".
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.CALTETIXTelephonyAreaName != second.CALTETIXTelephonyAreaName) return false;
            if (first.CALTETIXTelephonyAreaCountryCode != second.CALTETIXTelephonyAreaCountryCode) return false;
            if (first.CALTETIXTelephonyAreaAreaCode != second.CALTETIXTelephonyAreaAreaCode) return false;
            if (first.CALTETIXTelephonyAreaPbxNumber != second.CALTETIXTelephonyAreaPbxNumber) return false;
            if (first.CALTETIXTelephonyAreaDefaultPSTNService != second.CALTETIXTelephonyAreaDefaultPSTNService) return false;
            if (first.CALTETIXTelephonyAreaCountryDefault != second.CALTETIXTelephonyAreaCountryDefault) return false;
            if (first.CALTETIXTelephonyAreaSystemDefault != second.CALTETIXTelephonyAreaSystemDefault) return false;

            return true;
        }
    }
}
