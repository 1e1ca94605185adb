/*
 * Declares the VendorMediaImportProjectFileRawDataList view name and its eight column names as
 * const strings, in the same order as DTOBasic's properties; values are inlined at compile time,
 * so callers pick up edits only when rebuilt.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.VendorMediaImportProjectFileRawDataList
{


    public class SchemaDef
    {

        public const string TableOrViewName = "VendorMediaImportProjectFileRawDataList";

        public const string FdProjectGUID = "ProjectGUID";

        public const string FdGroupGUID = "GroupGUID";

        public const string FdFileGUID = "FileGUID";

        public const string FdGUID = "GUID";

        public const string FdRowNumber = "Row_Number";

        public const string FdRowData = "Row_Data";

        public const string FdImportGroupGUID = "Import_Group_GUID";

        public const string FdImportProcessed = "Import_Processed";

    }

}
