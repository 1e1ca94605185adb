/*
 * Two OperatorRegion records match only when GUID, Region and RegionCode are all equal. The
 * strings are compared ordinally and case-sensitively, and the first difference returns false.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.OperatorRegion
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.Region != second.Region)
                return false;
            if (first.RegionCode != second.RegionCode)
                return false;
            return true;
        }
    }
}
