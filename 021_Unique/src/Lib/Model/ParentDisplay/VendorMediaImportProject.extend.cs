/*
 * Adds to the Display VendorMediaImportProject the project groups matched on
 * VendorMediaImportProjectGUID. The groups are typed as ParentDisplay groups, so each group can in
 * turn carry its files.
 */
using Unique.Lib.NPoco;
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportProject : Unique.Lib.Model.Display.VendorMediaImportProject
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorMediaImportProjectGroup", TargetColumn = "VendorMediaImportProjectGUID")]
        [Ignore]
        public IEnumerable<VendorMediaImportProjectGroup> VendorMediaImportProjectGroupRecords { get; set; }
    }
}
