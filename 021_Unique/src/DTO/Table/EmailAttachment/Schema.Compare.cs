/*
 * Compares two attachment rows on GUID, EmailLogGuid, FileName and FileSize. AttachmentBytes is
 * not among the checks, so rows that differ only in content still match.
 */
namespace Unique.DTO.Table.EmailAttachment
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.EmailLogGuid != second.EmailLogGuid) return false;
            if (first.FileName != second.FileName) return false;
            if (first.FileSize != second.FileSize) return false;
            return true;
        }
    }
}
