/*
 * Reports whether two pattern field definitions agree on all ten columns, key included, and
 * returns false at the first difference. A null argument throws.
 */
namespace Unique.DTO.Table.MatchPatternField
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.MatchPatternLineGUID != second.MatchPatternLineGUID) return false;
            if (first.TableName != second.TableName) return false;
            if (first.FieldName != second.FieldName) return false;
            if (first.FieldStartPosition != second.FieldStartPosition) return false;
            if (first.DataLength != second.DataLength) return false;
            if (first.FieldMask != second.FieldMask) return false;
            // Mask, default value and combine option compare as exact strings, so a null value and
            // an empty string count as different.
            if (first.FieldDefaultValue != second.FieldDefaultValue) return false;
            if (first.FieldCombineOption != second.FieldCombineOption) return false;
            if (first.FieldSortOrder != second.FieldSortOrder) return false;

            return true;
        }

    }
}
