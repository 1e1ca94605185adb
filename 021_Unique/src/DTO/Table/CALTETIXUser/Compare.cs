/*
 * Tests two CALTETIXUser records field by field. It reports a match only when every listed
 * property is equal and returns false at the first difference.
 */
namespace Unique.DTO.Table.CALTETIXUser
{
    public class Compare
    {
        /// <summary>
        /// Neither argument may be null, because the first property read would throw. Twelve
        /// properties are tested in the order written, and a property not listed here never affects
        /// the result.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.CALTETIXUserDomainName != second.CALTETIXUserDomainName) return false;
            if (first.CALTETIXUserFirstName != second.CALTETIXUserFirstName) return false;
            if (first.CALTETIXUserLastName != second.CALTETIXUserLastName) return false;
            if (first.CALTETIXUserSyncWithPDC != second.CALTETIXUserSyncWithPDC) return false;
            if (first.CALTETIXUserPhoneticFirstName != second.CALTETIXUserPhoneticFirstName) return false;
            if (first.CALTETIXUserPhoneticLastName != second.CALTETIXUserPhoneticLastName) return false;
            if (first.CALTETIXUserProfileGUID != second.CALTETIXUserProfileGUID) return false;
            if (first.CALTETIXUserAdministrator != second.CALTETIXUserAdministrator) return false;
            if (first.CALTETIXUserLicensed != second.CALTETIXUserLicensed) return false;
            if (first.CALTETIXUserLicensedMailboxUser != second.CALTETIXUserLicensedMailboxUser) return false;
            return true;
        }
    }
}
