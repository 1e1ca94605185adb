/*
 * Adds to the Display VendorMediaImportTemplateColumn its row filters and alternate mappings, both
 * matched on VendorMediaImportTemplateColumnGUID.
 */
using Unique.Lib.NPoco;
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportTemplateColumn : Unique.Lib.Model.Display.VendorMediaImportTemplateColumn
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorMediaImportTemplateRowFilter", TargetColumn = "VendorMediaImportTemplateColumnGUID")]
        [Ignore]
        public IEnumerable<VendorMediaImportTemplateRowFilter> VendorMediaImportTemplateRowFilterRecords { get; set; }

        /// <summary>
        /// Alternate mappings are also reachable through each row filter, whose collection matches
        /// on VendorMediaImportTemplateRowFilterGUID instead, so one mapping row can appear on both
        /// paths.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorMediaImportTemplateRowFilterAlternateMapping", TargetColumn = "VendorMediaImportTemplateColumnGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.VendorMediaImportTemplateRowFilterAlternateMapping> VendorMediaImportTemplateRowFilterAlternateMappingRecords { get; set; }
    }
}
