/*
 * Adds to the Display VendorMediaImportProjectFile the raw data rows whose
 * VendorMediaImportProjectFileGUID equals its GUID. The rows use the Display type rather than the
 * ParentDisplay subclass.
 */
using Unique.Lib.NPoco;
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportProjectFile : Unique.Lib.Model.Display.VendorMediaImportProjectFile
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorMediaImportProjectFileRawDataRow", TargetColumn = "VendorMediaImportProjectFileGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.VendorMediaImportProjectFileRawDataRow> VendorMediaImportProjectFileRawDataRowRecords { get; set; }
    }
}
