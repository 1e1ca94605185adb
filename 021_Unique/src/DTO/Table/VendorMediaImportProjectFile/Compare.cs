/*
 * Tells whether two VendorMediaImportProjectFile records hold identical values in all ten mapped
 * columns.
 */
namespace Unique.DTO.Table.VendorMediaImportProjectFile
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Stops at the first differing field and returns false. A null argument throws,
            // nullable fields match when both are null, strings compare case-sensitively, and
            // TotalCost 5.0m equals 5.00m.
            if (first.GUID != second.GUID) return false;
            else if (first.VendorMediaImportProjectGroupGUID != second.VendorMediaImportProjectGroupGUID) return false;
            else if (first.LocalFilePath != second.LocalFilePath) return false;
            else if (first.FileName != second.FileName) return false;
            else if (first.ImportDate != second.ImportDate) return false;
            else if (first.Status != second.Status) return false;
            else if (first.RecordUploadCount != second.RecordUploadCount) return false;
            else if (first.RecordImportCount != second.RecordImportCount) return false;
            else if (first.ImportFailCount != second.ImportFailCount) return false;
            else if (first.TotalCost != second.TotalCost) return false;
            else return true;
        }

    }
}
