/*
 * Root of the bulk-import DTO chain: extends GUIDField with an import status byte, notes, a
 * required project GUID and optional file and imported-record GUIDs.
 */
using Unique.CoreBase.DTO;
using System;

namespace Unique.DTO
{
    public interface IDTOBulkImportBase : GUIDField
    {
        byte ImportStatus { get; set; }

        string ImportProcessNotes { get; set; }

        Guid BulkImportProjectGUID { get; set; }

        Guid? BulkImportFileGUID { get; set; }

        Guid? ImportedRecordGUID { get; set; }
    }
}
