/*
 * Reports whether two WorkFlowCustomField records agree on all four columns and returns false at
 * the first difference. String fields compare case-sensitively, and a null argument throws.
 */
namespace Unique.DTO.Table.WorkFlowCustomField
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            else if (first.GroupName != second.GroupName) return false;
            else if (first.FieldName != second.FieldName) return false;
            else if (first.FieldType != second.FieldType) return false;
            else return true;
        }

    }
}
