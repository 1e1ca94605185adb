/*
 * Two ObjectStorage records match only when both the key and the value are equal. The strings are
 * compared ordinally and case-sensitively, two nulls count as equal, and null against empty does
 * not.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.ObjectStorage
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.ObjectKey != second.ObjectKey)
                return false;
            if (first.ObjectValue != second.ObjectValue)
                return false;
            return true;
        }
    }
}
