/*
 * Decides whether two hardware-default records hold the same values by comparing every mapped
 * property of DTOBasic in declaration order and stopping at the first difference; the result
 * depends only on the two arguments.
 */
namespace Unique.DTO.Table.BulkImportProjectHardwareDefault
{
    public class Compare
    {
        /// <summary>
        /// Returns true only when all 22 properties are equal. Both arguments must be non-null,
        /// because reading a property of a null argument throws NullReferenceException. GUID is
        /// compared too, so two rows with different keys never match even when every data column
        /// agrees.
        /// </summary>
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

            // Nullable comparison is lifted: null against null is equal, and null against any date
            // is different. For two dates only the ticks are compared, so the same clock time with
            // a different DateTimeKind still matches.
            if (first.HardwarePurchaseDate != second.HardwarePurchaseDate)
            {
                return false;
            }

            if (first.HardwareTypeGUID != second.HardwareTypeGUID)
            {
                return false;
            }

            if (first.VendorGUID != second.VendorGUID)
            {
                return false;
            }

            if (first.OrganizationGUID != second.OrganizationGUID)
            {
                return false;
            }

            if (first.SiteGUID != second.SiteGUID)
            {
                return false;
            }

            // String != compares contents ordinally and case-sensitively, so "ABC" and "abc"
            // differ, and null differs from an empty string.
            if (first.HardwareManufacturer != second.HardwareManufacturer)
            {
                return false;
            }

            if (first.HardwareModelNumber != second.HardwareModelNumber)
            {
                return false;
            }

            if (first.HardwareModelDescription != second.HardwareModelDescription)
            {
                return false;
            }

            if (first.HardwareUserName != second.HardwareUserName)
            {
                return false;
            }

            if (first.HardwareUserPhone != second.HardwareUserPhone)
            {
                return false;
            }

            if (first.HardwareUserEmail != second.HardwareUserEmail)
            {
                return false;
            }

            if (first.HardwareMemo != second.HardwareMemo)
            {
                return false;
            }

            if (first.HardwareDate1 != second.HardwareDate1)
            {
                return false;
            }

            if (first.HardwareDate2 != second.HardwareDate2)
            {
                return false;
            }

            if (first.HardwareDate3 != second.HardwareDate3)
            {
                return false;
            }

            if (first.HardwareMisc1 != second.HardwareMisc1)
            {
                return false;
            }

            if (first.HardwareMisc2 != second.HardwareMisc2)
            {
                return false;
            }

            if (first.HardwareMisc3 != second.HardwareMisc3)
            {
                return false;
            }

            if (first.HardwareMisc4 != second.HardwareMisc4)
            {
                return false;
            }

            if (first.HardwareMisc5 != second.HardwareMisc5)
            {
                return false;
            }

            // This line is reached only when no check returned early. A property added to DTOBasic
            // is ignored here until a matching check is added.
            return true;
        }
    }
}
