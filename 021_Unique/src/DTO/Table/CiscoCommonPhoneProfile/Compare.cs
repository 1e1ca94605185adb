/*
 * Reports whether two CiscoCommonPhoneProfile rows are equal field by field, stopping at the first
 * differing field; the string field uses C# ordinal, case-sensitive equality.
 */
namespace Unique.DTO.Table.CiscoCommonPhoneProfile
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
            {
                return false;
            }

            if (first.SwitchGUID != second.SwitchGUID)
            {
                return false;
            }

            if (first.CommonPhoneProfile != second.CommonPhoneProfile)
            {
                return false;
            }

            return true;
        }
    }
}
