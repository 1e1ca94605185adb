/*
 * Decides whether two QueryBuilderSearch records hold identical values in all seven of their
 * mapped properties.
 */
namespace Unique.DTO.Table.QueryBuilderSearch
{
    
    /// <summary>
    /// Table : QueryBuilderSearch
    /// Primary Key  :  [ GUID ]
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Checks fields in declaration order and returns false at the first difference. Strings
        /// compare by value, ordinal and case-sensitive. A null argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.ActionKey != second.ActionKey)
                return false;
            if (first.UserGUID != second.UserGUID)
                return false;
            if (first.SearchName != second.SearchName)
                return false;
            if (first.SearchText != second.SearchText)
                return false;
            if (first.LastUsedDate != second.LastUsedDate)
                return false;
            if (first.IsSaved != second.IsSaved)
                return false;
            return true;
        }
    }
}
