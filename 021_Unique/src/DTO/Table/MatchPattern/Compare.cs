/*
 * Reports whether two match patterns agree on all eight columns, key included, and returns false
 * at the first difference. Strings compare case-sensitively, and a null argument throws.
 */
namespace Unique.DTO.Table.MatchPattern
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.MatchSourceGUID != second.MatchSourceGUID) return false;
            if (first.PatternName != second.PatternName) return false;
            if (first.MatchPatternOrder != second.MatchPatternOrder) return false;
            // LinesPerRecord is a nullable short, so an unset count does not match 0.
            if (first.LinesPerRecord != second.LinesPerRecord) return false;
            if (first.DestinationTable != second.DestinationTable) return false;
            if (first.ExistingRecordAction != second.ExistingRecordAction) return false;
            if (first.ProcessedRecordType != second.ProcessedRecordType) return false;

            return true;
        }

    }
}
