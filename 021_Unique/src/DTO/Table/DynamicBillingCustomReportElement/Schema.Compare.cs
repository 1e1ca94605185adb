/*
 * Decides whether two report element rows hold the same data by comparing all ten DTOBasic
 * properties, key included, one after another.
 */
namespace Unique.DTO.Table.DynamicBillingCustomReportElement
{
    public class Compare
    {
        /// <summary>
        /// Neither argument may be null, because the first check reads a property from each. The
        /// method returns false at the first field that differs. String fields compare by ordinal
        /// content, so null and "" count as different, while two nulls match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.DynamicBillingCustomReportSectionGUID != second.DynamicBillingCustomReportSectionGUID) return false;
            if (first.Position != second.Position) return false;
            if (first.ElementHeading != second.ElementHeading) return false;
            if (first.PrefixText != second.PrefixText) return false;
            if (first.ElementDataSource != second.ElementDataSource) return false;
            if (first.ElementDataMask != second.ElementDataMask) return false;
            if (first.ReplacementTextIfEmpty != second.ReplacementTextIfEmpty) return false;
            if (first.PromptUserforValue != second.PromptUserforValue) return false;
            if (first.SuffixText != second.SuffixText) return false;
            return true;
        }
    }
}
