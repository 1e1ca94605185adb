/*
 * IsMatch compares GUID, SwitchGUID and AARGroup in order and returns false at the first mismatch.
 */
namespace Unique.DTO.Table.CiscoAarGroup
{
    public class Compare
	{
        public static bool IsMatch(DTOBasic first, DTOBasic second)	{
			if (first.GUID != second.GUID) return false;
			if (first.SwitchGUID != second.SwitchGUID) return false;
			if (first.AARGroup != second.AARGroup) return false;
			return true;
		}
    } // Compare
} // namespace
