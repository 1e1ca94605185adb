/*
 * Adds to the Display VendorMediaImportTemplateRowFilter the alternate mappings whose
 * VendorMediaImportTemplateRowFilterGUID equals its GUID. Ignore keeps them out of column mapping,
 * and they start null because nothing here assigns them.
 */
using Unique.Lib.NPoco;
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportTemplateRowFilter : Unique.Lib.Model.Display.VendorMediaImportTemplateRowFilter
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorMediaImportTemplateRowFilterAlternateMapping", TargetColumn = "VendorMediaImportTemplateRowFilterGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.VendorMediaImportTemplateRowFilterAlternateMapping> VendorMediaImportTemplateRowFilterAlternateMappingRecords { get; set; }
    }
}
