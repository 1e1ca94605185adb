/*
 * Matches two image rows on GUID and BillableCostGuid only; the Image bytes are not compared.
 */
namespace Unique.DTO.Table.EquipmentImages
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.BillableCostGuid != second.BillableCostGuid) return false;
            return true;
        }
    }
}
