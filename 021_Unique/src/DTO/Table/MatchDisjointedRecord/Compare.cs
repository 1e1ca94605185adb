/*
 * Checks two disjointed-record match rules for equality across all thirteen columns, key included,
 * and stops at the first property that differs. A null argument throws, and strings compare
 * case-sensitively.
 */
namespace Unique.DTO.Table.MatchDisjointedRecord
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.MatchSourceGUID != second.MatchSourceGUID) return false;
            if (first.ParentMatchPatternGUID != second.ParentMatchPatternGUID) return false;
            if (first.ParentTableName != second.ParentTableName) return false;
            if (first.ParentFieldName != second.ParentFieldName) return false;
            if (first.ChildMatchPatternGUID != second.ChildMatchPatternGUID) return false;
            if (first.ChildTableName != second.ChildTableName) return false;
            if (first.ChildFieldName != second.ChildFieldName) return false;
            if (first.FieldLinkType != second.FieldLinkType) return false;
            // The positions and the length are nullable ints, so two nulls count as equal, but
            // null against 0 is a mismatch.
            if (first.ParentStartPosition != second.ParentStartPosition) return false;
            if (first.ChildStartPosition != second.ChildStartPosition) return false;
            if (first.DataLength != second.DataLength) return false;
            if (first.MatchSortOrder != second.MatchSortOrder) return false;

            return true;
        }

    }
}
