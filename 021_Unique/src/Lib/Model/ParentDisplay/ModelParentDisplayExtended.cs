/*
 * Extends each display model with collections of the rows in other tables that point back at it,
 * so a record can be carried together with its child records. Each class derives from the class of
 * the same name in Unique.Lib.Model.Display, repeats the ExplicitColumns and DisplayModel
 * attributes, and adds only IEnumerable properties and a parameterless constructor that defers to
 * the base. Every added collection has a ForeignKey attribute that pairs a column of this row
 * (SourceColumn) with a column of another table (TargetTable, TargetColumn). Every added
 * collection is also marked Ignore, so NPoco does not treat it as a column of this table. Nothing
 * here fills the collections, so they stay null until some caller assigns them.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Set type with the tables that reference it by GUID. Most collections match this row's GUID
    /// against a SetTypeGUID column in the target table.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SetType : Unique.Lib.Model.Display.SetType
    {
        /// <summary>
        /// Unqualified element types such as SetMain resolve from this namespace outward, so they
        /// bind to a ParentDisplay class if one exists before any Display class. Renaming or moving
        /// such a class changes what the collection holds.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetMain", TargetColumn = "SetTypeGUID"), Ignore]
        public IEnumerable<SetMain> SetMainRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetTemplate", TargetColumn = "SetTypeGUID"), Ignore]
        public IEnumerable<SetTemplate> SetTemplateRecords { get; set; }

        /// <summary>
        /// Self reference: holds the set types whose Base_Set_Type column equals this row's GUID.
        /// Because the element type is this same class, each child can hold its own SetTypeRecords,
        /// so nesting can go as deep as the data does.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetType", TargetColumn = "Base_Set_Type"), Ignore]
        public IEnumerable<SetType> SetTypeRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetTypeButton", TargetColumn = "SetTypeGUID"), Ignore]
        public IEnumerable<SetTypeButton> SetTypeButtonRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetDevice", TargetColumn = "SetTypeGUID"), Ignore]
        public IEnumerable<StandardSetDevice> StandardSetDeviceRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetTypeBySwitchType", TargetColumn = "SetTypeGUID"), Ignore]
        public IEnumerable<SetTypeBySwitchType> SetTypeBySwitchTypeRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetTemplate", TargetColumn = "SetTypeGUID"), Ignore]
        public IEnumerable<StandardSetTemplate> StandardSetTemplateRecords { get; set; }

        /// <summary>
        /// The element type is the Display base class, not the SetTypeImage subclass declared
        /// further down, so these items carry no child collections of their own.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetTypeImage", TargetColumn = "SetTypeGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.SetTypeImage> SetTypeImageRecords { get; set; }

        /// <summary>
        /// Fully qualified Display types are used where only the base record is wanted. Switching
        /// one to the ParentDisplay class would let its items carry their own nested collections.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXSetTypeOrUserAgent", TargetColumn = "SetTypeGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.CALTETIXSetTypeOrUserAgent> CALTETIXSetTypeOrUserAgentRecords { get; set; }

        /// <summary>
        /// TargetTable holds the database table name, which can differ from the class name, as here
        /// with the underscores. Keep it in step with the schema, not with the C# type.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Equipment_Service_Set_Type_Assoc", TargetColumn = "SetTypeGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.EquipmentServiceSetTypeAssoc> EquipmentServiceSetTypeAssocRecords { get; set; }

        /// <summary>
        /// The base constructor does all setup. The added collections are not touched, so they
        /// start as null, not empty, and consumers must check before enumerating.
        /// </summary>
        public SetType() : base () { }
    }

    /// <summary>
    /// Button of a set type, linked to virtual buttons in two ways.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SetTypeButton : Unique.Lib.Model.Display.SetTypeButton
    {
        /// <summary>
        /// Virtual buttons whose SetTypeButtonGUID equals this button's GUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetTypeVirtualButton", TargetColumn = "SetTypeButtonGUID"), Ignore]
        public IEnumerable<SetTypeVirtualButton> SetTypeVirtualButtonRecords { get; set; }

        /// <summary>
        /// This collection targets the same table as the one above but pairs Button_Type with
        /// Button_Type, not GUID with a GUID column. Its key therefore describes virtual buttons
        /// that share this button's type value, and these need not be the ones owned by this
        /// button.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "Button_Type", TargetTable = "SetTypeVirtualButton", TargetColumn = "Button_Type"), Ignore]
        public IEnumerable<SetTypeVirtualButton> Button_Type_SetTypeVirtualButton_Button_Type_Records { get; set; }

        public SetTypeButton() : base () { }
    }

    /// <summary>
    /// Adds no members; the type exposes the base record under this namespace with the same
    /// attributes.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SetTypeBySwitchGUID : Unique.Lib.Model.Display.SetTypeBySwitchGUID
    {
        public SetTypeBySwitchGUID() : base () { }
    }

    /// <summary>
    /// Set type as configured for a switch type, with its allowed features and virtual buttons.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SetTypeBySwitchType : Unique.Lib.Model.Display.SetTypeBySwitchType
    {
        /// <summary>
        /// Both feature tables are keyed on a column named SetTypeBySwitchGUID, while the virtual
        /// button table below uses SetTypeBySwitchTypeGUID. Each TargetColumn must match its own
        /// table exactly.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetTypeGroupAllowedHardFeature", TargetColumn = "SetTypeBySwitchGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.SetTypeGroupAllowedHardFeature> SetTypeGroupAllowedHardFeatureRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetTypeGroupAllowedSoftFeature", TargetColumn = "SetTypeBySwitchGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.SetTypeGroupAllowedSoftFeature> SetTypeGroupAllowedSoftFeatureRecords { get; set; }

        /// <summary>
        /// Element type is this file's SetTypeVirtualButton, so each item can in turn hold its
        /// template and feature collections.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetTypeVirtualButton", TargetColumn = "SetTypeBySwitchTypeGUID"), Ignore]
        public IEnumerable<SetTypeVirtualButton> SetTypeVirtualButtonRecords { get; set; }

        public SetTypeBySwitchType() : base () { }
    }

    /// <summary>
    /// Adds no members. The SetTypeGroupAllowedHardFeatureRecords collection above uses the Display
    /// base type, not this class.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SetTypeGroupAllowedHardFeature : Unique.Lib.Model.Display.SetTypeGroupAllowedHardFeature
    {
        public SetTypeGroupAllowedHardFeature() : base () { }
    }

    /// <summary>
    /// Adds no members; SetTypeBySwitchType refers to the Display base of this type rather than to
    /// it.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SetTypeGroupAllowedSoftFeature : Unique.Lib.Model.Display.SetTypeGroupAllowedSoftFeature
    {
        public SetTypeGroupAllowedSoftFeature() : base () { }
    }

    /// <summary>
    /// Adds no members. SetType.SetTypeImageRecords is typed on the Display base, so instances of
    /// this class are not what that collection holds.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SetTypeImage : Unique.Lib.Model.Display.SetTypeImage
    {
        public SetTypeImage() : base () { }
    }

    /// <summary>
    /// Adds no members beyond the inherited display record.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SetTypeList : Unique.Lib.Model.Display.SetTypeList
    {
        public SetTypeList() : base () { }
    }

    /// <summary>
    /// Adds no members beyond the inherited display record.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SetTypesInSetTemplate : Unique.Lib.Model.Display.SetTypesInSetTemplate
    {
        public SetTypesInSetTemplate() : base () { }
    }

    /// <summary>
    /// Virtual button, linked by its GUID to template button features and to its own feature rows.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SetTypeVirtualButton : Unique.Lib.Model.Display.SetTypeVirtualButton
    {
        /// <summary>
        /// Rows of SetTemplateButtonFeature whose SetTypeVirtualButtonGUID equals this row's GUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetTemplateButtonFeature", TargetColumn = "SetTypeVirtualButtonGUID"), Ignore]
        public IEnumerable<SetTemplateButtonFeature> SetTemplateButtonFeatureRecords { get; set; }

        /// <summary>
        /// The target column here is VirtualButtonGUID, without the SetType prefix used by the
        /// other table. The element type is the Display base, not the SetTypeVirtualButtonFeature
        /// class declared below.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetTypeVirtualButtonFeature", TargetColumn = "VirtualButtonGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.SetTypeVirtualButtonFeature> SetTypeVirtualButtonFeatureRecords { get; set; }

        public SetTypeVirtualButton() : base () { }
    }

    /// <summary>
    /// Adds no members beyond the inherited display record.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SetTypeVirtualButtonFeature : Unique.Lib.Model.Display.SetTypeVirtualButtonFeature
    {
        public SetTypeVirtualButtonFeature() : base () { }
    }

    /// <summary>
    /// Adds no members beyond the inherited display record.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SetTypeVirtualButtonList : Unique.Lib.Model.Display.SetTypeVirtualButtonList
    {
        public SetTypeVirtualButtonList() : base () { }
    }

    /// <summary>
    /// Adds no members beyond the inherited display record.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class ShortcutsByUser : Unique.Lib.Model.Display.ShortcutsByUser
    {
        public ShortcutsByUser() : base () { }
    }

    /// <summary>
    /// Site with the rows of other tables that reference it. Most collections match this site's
    /// GUID against a SiteGUID column, but a few use differently named columns.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class Site : Unique.Lib.Model.Display.Site
    {
        /// <summary>
        /// Rows of BilledAssignment whose SiteGUID equals this site's GUID; the other SiteGUID
        /// collections follow the same pattern.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignment", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<BilledAssignment> BilledAssignmentRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDevice", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<NetworkDevice> NetworkDeviceRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "PassthroughDevice", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<PassthroughDevice> PassthroughDeviceRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkFlowSiteAssoc", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkFlowSiteAssoc> WorkFlowSiteAssocRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "PhoneBookListing", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<PhoneBookListing> PhoneBookListingRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SubscriberMain", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<SubscriberMain> SubscriberMainRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "PhoneBookModifyRequest", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.PhoneBookModifyRequest> PhoneBookModifyRequestRecords { get; set; }

        /// <summary>
        /// The table name LatePaymentActions is plural while the element class LatePaymentAction is
        /// singular. The attribute must name the table as it exists in the database.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "LatePaymentActions", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<LatePaymentAction> LatePaymentActionRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountSiteAssoc", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountSiteAssoc> BillingAccountSiteAssocRecords { get; set; }

        /// <summary>
        /// The BilledAssignmentCalls collections use Display types and are keyed on SiteGUID in the
        /// same way as the plain tables.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCallsBySiteAndOrganization", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCallsBySiteAndOrganization> BilledAssignmentCallsBySiteAndOrganizationRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportStandardDirectory", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportStandardDirectory> BulkImportStandardDirectoryRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "PhoneBookSection", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<PhoneBookSection> PhoneBookSectionRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCallsBySiteOrganizationAndExtension", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCallsBySiteOrganizationAndExtension> BilledAssignmentCallsBySiteOrganizationAndExtensionRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportWorkOrder", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportWorkOrder> BulkImportWorkOrderRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CrossImportRawDetail", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.CrossImportRawDetail> CrossImportRawDetailRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ProfileSiteAssoc", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.ProfileSiteAssoc> ProfileSiteAssocRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetMain", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<SetMain> SetMainRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CallRecord", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<CallRecord> CallRecordRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SupervisingManagerSiteAssoc", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.SupervisingManagerSiteAssoc> SupervisingManagerSiteAssocRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CallRecordArchive", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.CallRecordArchive> CallRecordArchiveRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CellPhoneMain", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<CellPhoneMain> CellPhoneMainRecords { get; set; }

        /// <summary>
        /// Table name uses underscores (General_Task_Main) while the class is GeneralTaskMain.
        /// Work_Order_Main below follows the same split.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "General_Task_Main", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<GeneralTaskMain> GeneralTaskMainRecords { get; set; }

        /// <summary>
        /// Keyed on PrimaryBillingSiteGUID rather than SiteGUID, so these are the number plans that
        /// name this site as their primary billing site.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "NumberPlanMain", TargetColumn = "PrimaryBillingSiteGUID"), Ignore]
        public IEnumerable<NumberPlanMain> NumberPlanMainRecords { get; set; }

        /// <summary>
        /// Keyed on DefaultSiteGUID: import templates that use this site as their default, not
        /// templates tied to it by a SiteGUID column.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Vendor_Media_Import_Templates", TargetColumn = "DefaultSiteGUID"), Ignore]
        public IEnumerable<VendorMediaImportTemplate> VendorMediaImportTemplateRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "NumberPlanSiteAssociation", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.NumberPlanSiteAssociation> NumberPlanSiteAssociationRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Work_Order_Main", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<WorkOrderMain> WorkOrderMainRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Building", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Building> BuildingRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Hardware", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Hardware> HardwareRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OfficeHuntGroup", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<OfficeHuntGroup> OfficeHuntGroupRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Circuit", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Circuit> CircuitRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "AS5300Phone", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<AS5300Phone> AS5300PhoneRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCellPhone", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportCellPhone> BulkImportCellPhoneRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ConfigurationPackageSiteAssoc", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.ConfigurationPackageSiteAssoc> ConfigurationPackageSiteAssocRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CustomerCodeBilledAssignmentAssoc", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.CustomerCodeBilledAssignmentAssoc> CustomerCodeBilledAssignmentAssocRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkProject", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<WorkProject> WorkProjectRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCircuit", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportCircuit> BulkImportCircuitRecords { get; set; }

        /// <summary>
        /// Self reference: child sites whose ParentGUID equals this site's GUID. Each child is also
        /// a Site with its own SiteRecords, so a filled tree can nest to any depth and holds the
        /// site hierarchy.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Site", TargetColumn = "ParentGUID"), Ignore]
        public IEnumerable<Site> SiteRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCiscoPhone", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportCiscoPhone> BulkImportCiscoPhoneRecords { get; set; }

        /// <summary>
        /// The table name SwitchSiteAssociation differs from the class name SwitchSiteAssoc.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSiteAssociation", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.SwitchSiteAssoc> SwitchSiteAssocRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ConnectionGroup", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<ConnectionGroup> ConnectionGroupRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportHardware", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportHardware> BulkImportHardwareRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OrderTrouble", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<OrderTrouble> OrderTroubleRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCALTETIX3CPhone", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportCALTETIX3CPhone> BulkImportCALTETIX3CPhoneRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "EquipmentServiceItem", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<EquipmentServiceItem> EquipmentServiceItemRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ConnectionGroupSiteAssoc", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.ConnectionGroupSiteAssoc> ConnectionGroupSiteAssocRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CustomerCodeSiteAssoc", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.CustomerCodeSiteAssoc> CustomerCodeSiteAssocRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountAdjustment", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountAdjustment> BillingAccountAdjustmentRecords { get; set; }

        /// <summary>
        /// The class name keeps its underscore (Template411_SiteAssoc), the same as the table name.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Template411_SiteAssoc", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.Template411_SiteAssoc> Template411_SiteAssocRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "UserSiteAssociation", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UserSiteAssociation> UserSiteAssociationRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoPhone", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<CiscoPhone> CiscoPhoneRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "UFSummaryProjectSiteAssoc", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UFSummaryProjectSiteAssoc> UFSummaryProjectSiteAssocRecords { get; set; }

        /// <summary>
        /// Vendor imported call records keyed on SiteGUID, typed on the Display base, unlike the
        /// CallRecord collection above, which uses an unqualified type.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "VendorImportedCallRecord", TargetColumn = "SiteGUID"), Ignore]
        public IEnumerable<Unique.Lib.Model.Display.VendorImportedCallRecord> VendorImportedCallRecordRecords { get; set; }

        /// <summary>
        /// Only base setup runs here. All of the collections above begin as null.
        /// </summary>
        public Site() : base () { }
    }

    /// <summary>
    /// Adds no members beyond the inherited display record.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SiteInfoWithPath : Unique.Lib.Model.Display.SiteInfoWithPath
    {
        public SiteInfoWithPath() : base () { }
    }

    /// <summary>
    /// Site level, linked to sites by level number rather than by GUID.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SiteLevel : Unique.Lib.Model.Display.SiteLevel
    {
        /// <summary>
        /// Pairs this row's Level_Number with Site.Site_Level, so the collection describes every
        /// site at this level. For example, a level row with Level_Number 2 pairs with sites whose
        /// Site_Level is 2. Items are this file's Site class and can carry their own collections.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "Level_Number", TargetTable = "Site", TargetColumn = "Site_Level"), Ignore]
        public IEnumerable<Site> SiteRecords { get; set; }

        public SiteLevel() : base () { }
    }

    /// <summary>
    /// Adds no members beyond the inherited display record.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SitePath : Unique.Lib.Model.Display.SitePath
    {
        public SitePath() : base () { }
    }

    /// <summary>
    /// Adds no members beyond the inherited display record.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SMALogging : Unique.Lib.Model.Display.SMALogging
    {
        public SMALogging() : base () { }
    }

    /// <summary>
    /// Adds no members beyond the inherited display record.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SmaSession : Unique.Lib.Model.Display.SmaSession
    {
        public SmaSession() : base () { }
    }

    /// <summary>
    /// The SP_ classes, this one included, add no members and only expose their Display bases under
    /// this namespace.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SP_AllSet : Unique.Lib.Model.Display.SP_AllSet
    {
        public SP_AllSet() : base () { }
    }

    /// <summary>
    /// Adds no members beyond the inherited display record.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SP_Cell : Unique.Lib.Model.Display.SP_Cell
    {
        public SP_Cell() : base () { }
    }

    /// <summary>
    /// Adds no members beyond the inherited display record.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SP_Circuit : Unique.Lib.Model.Display.SP_Circuit
    {
        public SP_Circuit() : base () { }
    }

    /// <summary>
    /// Adds no members beyond the inherited display record.
    /// </summary>
    [ExplicitColumns, DisplayModel]
    public class SP_SetAS5300 : Unique.Lib.Model.Display.SP_SetAS5300
    {
        /// <summary>
        /// The parameterless constructor lets the type be created with new() or by reflection.
        /// </summary>
        public SP_SetAS5300() : base () { }
    }
}
