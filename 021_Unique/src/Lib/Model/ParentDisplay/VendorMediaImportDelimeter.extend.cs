/*
 * Adds to the Display VendorMediaImportDelimeter the templates whose DelimiterGUID matches its
 * GUID. The target table is named Vendor_Media_Import_Templates, not after the class.
 */
using Unique.Lib.NPoco;
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportDelimeter : Unique.Lib.Model.Display.VendorMediaImportDelimeter
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Vendor_Media_Import_Templates", TargetColumn = "DelimiterGUID")]
        [Ignore]
        public IEnumerable<VendorMediaImportTemplate> VendorMediaImportTemplateRecords { get; set; }
    }
}
