/*
 * Decides whether two RemedyInterface records are equal field by field, stopping at the first
 * field that differs.
 */
namespace Unique.DTO.Table.RemedyInterface
{
    
    /// <summary>
    /// Table : RemedyInterface
    /// Primary Key  :  [ GUID ]
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Compares twenty of the twenty-one DTOBasic properties in declaration order. Password is
        /// not among them, so two records that differ only in Password still match. A null argument
        /// throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.InterfaceName != second.InterfaceName)
                return false;
            if (first.Username != second.Username)
                return false;
            if (first.RemedyServiceName != second.RemedyServiceName)
                return false;
            if (first.RemedyMethod != second.RemedyMethod)
                return false;
            if (first.ActionType != second.ActionType)
                return false;
            if (first.WorkFlowGUID != second.WorkFlowGUID)
                return false;
            if (first.RemedyTicketNumberFieldName != second.RemedyTicketNumberFieldName)
                return false;
            // String comparisons are ordinal and case-sensitive, so Qualification text that
            // differs only in letter case counts as a change.
            if (first.Qualification != second.Qualification)
                return false;
            if (first.StartRecord != second.StartRecord)
                return false;
            if (first.MaxLimit != second.MaxLimit)
                return false;
            if (first.LoadFromFile != second.LoadFromFile)
                return false;
            if (first.WSDLTemplateClientPathandFile != second.WSDLTemplateClientPathandFile)
                return false;
            if (first.PseudoResponseCESFile != second.PseudoResponseCESFile)
                return false;
            if (first.DebugLog != second.DebugLog)
                return false;
            if (first.RunInterval != second.RunInterval)
                return false;
            if (first.Notes != second.Notes)
                return false;
            // These two are nullable Guids: two nulls count as equal, while a null against any
            // value, even Guid.Empty, counts as different.
            if (first.PreRemedyServiceGUID != second.PreRemedyServiceGUID)
                return false;
            if (first.PostRemedyServiceGUID != second.PostRemedyServiceGUID)
                return false;
            if (first.Disabled != second.Disabled)
                return false;
            return true;
        }
    }
}
