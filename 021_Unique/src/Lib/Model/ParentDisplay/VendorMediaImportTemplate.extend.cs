/*
 * Extends the Display VendorMediaImportTemplate with four child collections keyed on
 * VendorMediaImportTemplateGUID: invoice import files, project groups, call types and columns.
 * Three of them use ParentDisplay types, so loading them can reach further levels, such as a
 * file's imported charges or a column's row filters. Call types use the Display type.
 */
using Unique.Lib.NPoco;
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportTemplate : Unique.Lib.Model.Display.VendorMediaImportTemplate
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorInvoiceImportFile", TargetColumn = "VendorMediaImportTemplateGUID")]
        [Ignore]
        public IEnumerable<VendorInvoiceImportFile> VendorInvoiceImportFileRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorMediaImportProjectGroup", TargetColumn = "VendorMediaImportTemplateGUID")]
        [Ignore]
        public IEnumerable<VendorMediaImportProjectGroup> VendorMediaImportProjectGroupRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorMediaImportTemplateCallType", TargetColumn = "VendorMediaImportTemplateGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.VendorMediaImportTemplateCallType> VendorMediaImportTemplateCallTypeRecords { get; set; }

        /// <summary>
        /// Columns in turn expose row filters and alternate mappings.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorMediaImportTemplateColumn", TargetColumn = "VendorMediaImportTemplateGUID")]
        [Ignore]
        public IEnumerable<VendorMediaImportTemplateColumn> VendorMediaImportTemplateColumnRecords { get; set; }
    }
}
