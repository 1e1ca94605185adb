/*
 * Checks two BillingAccountAddressAssoc rows for equal GUID, AddressGUID and BillingAccountGUID,
 * returning false at the first field that differs.
 */
using Unique.Utilities;

namespace Unique.DTO.Table.BillingAccountAddressAssoc
{
    public class Compare
    {

        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            var ret = true;

            if (first.GUID != second.GUID) return false;
            if (first.AddressGUID != second.AddressGUID) return false;
            if (first.BillingAccountGUID != second.BillingAccountGUID) return false;


            return ret;
        }

    }
}
