/*
 * Compares two hunt-group records across all eight columns in declaration order. It returns false
 * at the first one that differs and true only when all agree.
 */
namespace Unique.DTO.Table.SwitchHuntGroup
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            if (first.GUID != second.GUID)
                return false;

            // Guids compare by value; the five string columns that follow compare by content, with
            // null equal only to null.
            if (first.PilotMember != second.PilotMember)
                return false;

            if (first.SwitchGUID != second.SwitchGUID)
                return false;

            if (first.HuntGroupName != second.HuntGroupName)
                return false;

            if (first.HuntGroupType != second.HuntGroupType)
                return false;

            if (first.Description != second.Description)
                return false;

            if (first.CXGroup != second.CXGroup)
                return false;

            if (first.RingType != second.RingType)
                return false;

            return true;
        }
    }
}
