/*
 * Tests two location-default records for equality across all six properties and returns false at
 * the first mismatch.
 */
namespace Unique.DTO.Table.BulkImportProjectLocationDefault
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
            {
                return false;
            }

            if (first.BulkImportProjectGUID != second.BulkImportProjectGUID)
            {
                return false;
            }

            if (first.SiteGUID != second.SiteGUID)
            {
                return false;
            }

            if (first.BuildingGUID != second.BuildingGUID)
            {
                return false;
            }

            // Floor and Room are strings compared ordinally and case-sensitively, so "2" and " 2"
            // differ, and null differs from an empty string.
            if (first.Floor != second.Floor)
            {
                return false;
            }

            if (first.Room != second.Room)
            {
                return false;
            }

            return true;
        }
    }
}
