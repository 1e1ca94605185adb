/*
 * Tests two report file-info rows for equality over all eight DTOBasic properties and returns
 * false at the first mismatch.
 */
namespace Unique.DTO.Table.DynamicBillingCustomReportFileInfo
{
    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null. Text fields compare by ordinal content, so null and ""
        /// differ, while two nulls match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.DynamicBillingCustomReportMainGUID != second.DynamicBillingCustomReportMainGUID) return false;
            if (first.Position != second.Position) return false;
            if (first.DataSource != second.DataSource) return false;
            if (first.DataMask != second.DataMask) return false;
            if (first.Text != second.Text) return false;
            if (first.PromptUserForValue != second.PromptUserForValue) return false;
            if (first.PromptHeading != second.PromptHeading) return false;
            return true;
        }
    }
}
