/*
 * Extends the Display Vendor with seven child collections, each declared by a ForeignKey attribute
 * from this vendor's GUID to a column in another table. Every element type is unqualified, so C#
 * picks a ParentDisplay class of that name when one exists in this namespace and falls back to the
 * Display class through the using directive. The empty constructor leaves all seven null.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.Vendor

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class Vendor : Unique.Lib.Model.Display.Vendor
    {
        /// <summary>
        /// Link from GUID to VendorInvoice.VendorGUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "VendorInvoice",
            TargetColumn = "VendorGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<VendorInvoice> VendorInvoiceRecords { get; set; }
        
        /// <summary>
        /// Link from GUID to VendorMediaImportProject.VendorGUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "VendorMediaImportProject",
            TargetColumn = "VendorGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<VendorMediaImportProject> VendorMediaImportProjectRecords { get; set; }
        
        /// <summary>
        /// Here the target column is named Vendor, not VendorGUID, yet it is still matched against
        /// this vendor's GUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "CellPhoneMain",
            TargetColumn = "Vendor")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<CellPhoneMain> CellPhoneMainRecords { get; set; }
        
        /// <summary>
        /// Target table Vendor_Media_Import_Templates differs in spelling from the element class
        /// VendorMediaImportTemplate.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "Vendor_Media_Import_Templates",
            TargetColumn = "VendorGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<VendorMediaImportTemplate> VendorMediaImportTemplateRecords { get; set; }
        
        /// <summary>
        /// Link from GUID to Hardware.VendorGUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "Hardware",
            TargetColumn = "VendorGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Hardware> HardwareRecords { get; set; }
        
        /// <summary>
        /// Link from GUID to EquipmentServiceItem.VendorGUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "EquipmentServiceItem",
            TargetColumn = "VendorGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<EquipmentServiceItem> EquipmentServiceItemRecords { get; set; }
        
        /// <summary>
        /// Link from GUID to EquipmentServiceMain.VendorGUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "EquipmentServiceMain",
            TargetColumn = "VendorGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<EquipmentServiceMain> EquipmentServiceMainRecords { get; set; }

        /// <summary>
        /// Only the base parameterless constructor runs, so none of the seven collections are set.
        /// </summary>
        public Vendor()
        {
        }
    }

    #endregion
}
