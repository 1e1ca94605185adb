/*
 * Reports whether two SwitchSoftwareLoad records agree on GUID, switch type and software load; the
 * load text is compared by ordinal, case-sensitive value.
 */
namespace Unique.DTO.Table.SwitchSoftwareLoad
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchType != second.SwitchType) return false;
            if (first.SoftwareLoad != second.SoftwareLoad) return false;
            return true;
        }
    }
}
