/*
 * Decides whether two header-row DTOBasic objects hold the same values. It checks each property in
 * turn and returns false at the first difference, so true means all thirteen checked properties
 * agree.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.BillingReportConfigurationHeaderRow
{
    public class Compare
    {
        /// <summary>
        /// A null argument throws NullReferenceException at the first property read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.ReportConfigurationGUID != second.ReportConfigurationGUID)
                return false;
            if (first.Position != second.Position)
                return false;
            if (first.ElementType != second.ElementType)
                return false;
            // Both sides are cast to int? before the comparison, so the test is on their numeric
            // values.
            if ((int?)first.ElementDataField != (int?)second.ElementDataField)
                return false;
            if (first.Text != second.Text)
                return false;
            if (first.TextAndDataOutputOption != second.TextAndDataOutputOption)
                return false;
            if (first.FontName != second.FontName)
                return false;
            if (first.FontSize != second.FontSize)
                return false;
            if (first.FontStyle != second.FontStyle)
                return false;
            if (first.BeginIncludeDate != second.BeginIncludeDate)
                return false;
            if (first.EndIncludeDate != second.EndIncludeDate)
                return false;

            // check equivalent IncludeForBillingCycleGUID
            if (first.IncludeForBillingCycleGUID != second.IncludeForBillingCycleGUID)
                return false;

            // Reached only when every property above has matched.
            return true;
        }
    }
}
