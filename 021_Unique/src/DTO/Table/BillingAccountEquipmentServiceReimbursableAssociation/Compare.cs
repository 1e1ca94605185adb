/*
 * Compares two equipment-service association rows on GUID, billing account, equipment service type
 * and type of service, returning false at the first mismatch. All four fields are non-nullable
 * Guid.
 */
using Unique.Utilities;

namespace Unique.DTO.Table.BillingAccountEquipmentServiceReimbursableAssociation
{
    public class Compare
    {

        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            var ret = true;

            if (first.GUID != second.GUID) return false;
            if (first.BillingAccountGUID != second.BillingAccountGUID) return false;
            if (first.EquipmentServiceTypeGUID != second.EquipmentServiceTypeGUID) return false;
            if (first.TypeOfServiceGUID != second.TypeOfServiceGUID) return false;


            return ret;
        }

    }
}
