/*
 * Compares two call-type exclusion rows on GUID, billing account, call type and the
 * ExcludeFromBill flag, returning false at the first difference.
 */
using Unique.Utilities;

namespace Unique.DTO.Table.BillingAccountExcludeCallTypes
{
    public class Compare
    {

        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            var ret = true;

            if (first.GUID != second.GUID) return false;
            if (first.BillingAccountGUID != second.BillingAccountGUID) return false;
            if (first.CallTypeGUID != second.CallTypeGUID) return false;
            if (first.ExcludeFromBill != second.ExcludeFromBill) return false;


            return ret;
        }

    }
}
