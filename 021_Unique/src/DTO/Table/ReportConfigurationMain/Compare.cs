/*
 * Reports whether two ReportConfigurationMain records agree on all five of their mapped
 * properties.
 */
namespace Unique.DTO.Table.ReportConfigurationMain
{
    
    /// <summary>
    /// Table : ReportConfigurationMain
    /// Primary Key  :  [ GUID ]
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Returns false at the first field that differs. The two byte fields compare numerically,
        /// ReportName compares ordinally and case-sensitively, and a null argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.ReportName != second.ReportName)
                return false;
            if (first.SystemCategory != second.SystemCategory)
                return false;
            if (first.ReportSeparationOption != second.ReportSeparationOption)
                return false;
            if (first.GenerateForPortal != second.GenerateForPortal)
                return false;
            return true;
        }
    }
}
