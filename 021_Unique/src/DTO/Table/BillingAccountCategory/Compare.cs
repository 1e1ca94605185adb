/*
 * Compares two category rows by GUID and then by Category, using case-sensitive string equality.
 */
using Unique.Utilities;

namespace Unique.DTO.Table.BillingAccountCategory
{
    public class Compare
    {

        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            var ret = true;

            if (first.GUID != second.GUID) return false;
            if (first.Category != second.Category) return false;


            return ret;
        }

    }
}
