/*
 * Adds to the Display VendorMediaImportProjectGroup the files linked by
 * VendorMediaImportProjectGroupGUID. This completes a chain of project, group, file and raw row
 * across these ParentDisplay classes.
 */
using Unique.Lib.NPoco;
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportProjectGroup : Unique.Lib.Model.Display.VendorMediaImportProjectGroup
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorMediaImportProjectFile", TargetColumn = "VendorMediaImportProjectGroupGUID")]
        [Ignore]
        public IEnumerable<VendorMediaImportProjectFile> VendorMediaImportProjectFileRecords { get; set; }
    }
}
