/*
 * Compares two call-type association rows field by field, returning false at the first mismatch;
 * TypeOfServiceGUID is Guid?, so two nulls count as equal.
 */
using Unique.Utilities;

namespace Unique.DTO.Table.BillingAccountCallTypeReimbursableAssoc
{
    public class Compare
    {

        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            var ret = true;

            if (first.GUID != second.GUID) return false;
            if (first.BillingAccountGUID != second.BillingAccountGUID) return false;
            if (first.CallTypeGUID != second.CallTypeGUID) return false;
            if (first.TypeOfServiceGUID != second.TypeOfServiceGUID) return false;


            return ret;
        }

    }
}
