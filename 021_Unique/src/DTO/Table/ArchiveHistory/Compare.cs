/*
 * Decides whether two ArchiveHistory rows hold the same values. It checks all twelve properties of
 * DTOBasic in order and stops at the first difference.
 */
namespace Unique.DTO.Table.ArchiveHistory
{
    public class Compare
    {
        /// <summary>
        /// A null argument throws NullReferenceException. Strings compare by value and
        /// case-sensitively, and two null nullables count as equal. An ElapsedTime of NaN never
        /// matches, not even against itself.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.UserGUID != second.UserGUID) return false;
            if (first.IsArchive != second.IsArchive) return false;
            if (first.ArchiveDate != second.ArchiveDate) return false;
            if (first.NumberOfRecords != second.NumberOfRecords) return false;
            if (first.CallType != second.CallType) return false;
            if (first.FromDate != second.FromDate) return false;
            if (first.ToDate != second.ToDate) return false;
            if (first.IsAggregated != second.IsAggregated) return false;
            if (first.ElapsedTime != second.ElapsedTime) return false;
            if (first.Status != second.Status) return false;
            if (first.ErrorMessage != second.ErrorMessage) return false;
            return true;
        }
    }
}
