/*
 * Extends the display type of service with eleven child collections, each matching this record's
 * GUID against a column in another table. They cover billed-assignment call summaries grouped in
 * several ways, call types, equipment services and types, and billing-account adjustments and
 * reimbursable associations. Most children refer back through TypeOfServiceGUID.
 * Equipment_Service_Type is the exception and uses DefaultTypeOfServiceGUID. In several cases the
 * table name does not follow from the element type's name, so both need changing together when a
 * table is renamed.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TypeOfService : Unique.Lib.Model.Display.TypeOfService {

        /// <summary>
        /// The five BilledAssignmentCalls collections each read from their own table and share the
        /// TypeOfServiceGUID key.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCallsBySiteAndOrganization", TargetColumn = "TypeOfServiceGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCallsBySiteAndOrganization> BilledAssignmentCallsBySiteAndOrganizationRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCallsBySiteOrganizationAndExtension", TargetColumn = "TypeOfServiceGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCallsBySiteOrganizationAndExtension> BilledAssignmentCallsBySiteOrganizationAndExtensionRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCallsByType", TargetColumn = "TypeOfServiceGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCallsByType> BilledAssignmentCallsByTypeRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCallsByTypeAndAuthCode", TargetColumn = "TypeOfServiceGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCallsByTypeAndAuthCode> BilledAssignmentCallsByTypeAndAuthCodeRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCallsByTypeAndExtension", TargetColumn = "TypeOfServiceGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCallsByTypeAndExtension> BilledAssignmentCallsByTypeAndExtensionRecords { get; set; }
        /// <summary>
        /// UCE_CallType is the ParentDisplay type, so each call type can carry its pricing,
        /// template and billing-account children.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "UCE_CallTypes", TargetColumn = "TypeOfServiceGUID")]
        [Ignore]
        public IEnumerable<UCE_CallType> UCE_CallTypeRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "EquipmentServiceMain", TargetColumn = "TypeOfServiceGUID")]
        [Ignore]
        public IEnumerable<EquipmentServiceMain> EquipmentServiceMainRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountAdjustment", TargetColumn = "TypeOfServiceGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountAdjustment> BillingAccountAdjustmentRecords { get; set; }
        /// <summary>
        /// The table is BillingAccountCallTypeAssoc, while the element type name adds Reimbursable,
        /// so the two names do not line up.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountCallTypeAssoc", TargetColumn = "TypeOfServiceGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountCallTypeReimbursableAssoc> BillingAccountCallTypeReimbursableAssocRecords { get; set; }
        /// <summary>
        /// This table links through DefaultTypeOfServiceGUID, so these are equipment service types
        /// that take this service as their default.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Equipment_Service_Type", TargetColumn = "DefaultTypeOfServiceGUID")]
        [Ignore]
        public IEnumerable<EquipmentServiceType> EquipmentServiceTypeRecords { get; set; }
        /// <summary>
        /// Unlike the call-type association above, this table name matches the element type's name.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountEquipmentServiceReimbursableAssociation", TargetColumn = "TypeOfServiceGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountEquipmentServiceReimbursableAssociation> BillingAccountEquipmentServiceReimbursableAssociationRecords { get; set; }

    }

}
