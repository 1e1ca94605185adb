/*
 * Tests two OfficeHuntGroup records for equality across all five mapped fields. It checks GUID and
 * the two foreign GUIDs first, then the name and description strings, and the first difference
 * ends the check with false.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.OfficeHuntGroup
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.SiteGUID != second.SiteGUID)
                return false;
            if (first.SwitchGUID != second.SwitchGUID)
                return false;
            if (first.OfficeHuntName != second.OfficeHuntName)
                return false;
            if (first.Description != second.Description)
                return false;
            return true;
        }
    }
}
