/*
 * Extends the display call type with five child collections, each matching this GUID against a
 * column in another table: call-type prices, vendor media import templates, template call-type
 * links, reimbursable billing associations and billing exclusions. Most children use CallTypeGUID.
 * Vendor_Media_Import_Templates uses DefaultCallTypeGUID instead, so that collection holds
 * templates for which this call type is the default, not every template that refers to it.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_CallType : Unique.Lib.Model.Display.UCE_CallType {

        [ForeignKey(SourceColumn = "GUID", TargetTable = "UCE_CallTypePricing", TargetColumn = "CallTypeGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UCE_CallTypePricing> UCE_CallTypePricingRecords { get; set; }
        /// <summary>
        /// Templates are matched on DefaultCallTypeGUID; templates linked through
        /// VendorMediaImportTemplateCallType appear in the next collection instead.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Vendor_Media_Import_Templates", TargetColumn = "DefaultCallTypeGUID")]
        [Ignore]
        public IEnumerable<VendorMediaImportTemplate> VendorMediaImportTemplateRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorMediaImportTemplateCallType", TargetColumn = "CallTypeGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.VendorMediaImportTemplateCallType> VendorMediaImportTemplateCallTypeRecords { get; set; }
        /// <summary>
        /// The table is BillingAccountCallTypeAssoc, the same table that TypeOfService reads
        /// through TypeOfServiceGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountCallTypeAssoc", TargetColumn = "CallTypeGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountCallTypeReimbursableAssoc> BillingAccountCallTypeReimbursableAssocRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountExcludeCallTypes", TargetColumn = "CallTypeGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountExcludeCallType> BillingAccountExcludeCallTypeRecords { get; set; }

    }

}
