/*
 * Compares two report header rows on all four DTOBasic properties and stops at the first
 * difference.
 */
namespace Unique.DTO.Table.DynamicBillingCustomReportMain
{
    public class Compare
    {
        /// <summary>
        /// For the nullable LastRunDateandTime and LastRunNumber, two nulls match and null against
        /// a value differs. Both arguments must be non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.ReportName != second.ReportName) return false;
            if (first.LastRunDateandTime != second.LastRunDateandTime) return false;
            if (first.LastRunNumber != second.LastRunNumber) return false;
            return true;
        }
    }
}
