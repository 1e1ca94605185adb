/*
 * Matches two SystemRecordReference rows by comparing their columns in order and returning false
 * on the first difference.
 */
namespace Unique.DTO.Table.SystemRecordReference
{
    using Unique.CoreBase.DTO;

    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
    
            if (first.GUID != second.GUID)
                return false;
            // UserGUID is nullable, so two nulls match, while null against any Guid value does
            // not.
            if (first.UserGUID != second.UserGUID)
                return false;
            if (first.SchemaKey != second.SchemaKey)
                return false;
            if (first.LookupKey != second.LookupKey)
                return false;
            if (first.AddSource != second.AddSource)
                return false;
            if (first.CreateDateTime != second.CreateDateTime)
                return false;
            // Ignore RowVersion

            return true;
        }

    }
}
