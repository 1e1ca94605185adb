/*
 * Two OperatorCountry records match only if both GUID and Country are equal. Country is compared
 * ordinally, so "Spain" and "spain" differ.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.OperatorCountry
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.Country != second.Country)
                return false;
            return true;
        }
    }
}
