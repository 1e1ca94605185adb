/*
 * Declares, for many display models in Unique.Lib.Model.Display, a subclass with the same name in
 * this namespace that restates the ExplicitColumns and DisplayModel attributes. Most of these
 * subclasses are empty. The rest add IEnumerable properties marked Ignore and ForeignKey, each
 * naming a source column on the parent (GUID, or Guid for FeaturePackage), a child table, and the
 * child column that holds the parent's key. Some of those properties use subclasses from this
 * namespace as their element types, so the elements can carry collections of their own, as in
 * EquipmentReportCategory to EquipmentServiceMain to EquipmentServiceItem. The file holds only
 * declarations; nothing here fills the collections.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// The base class is written with its full namespace because inside this namespace the bare
    /// name would refer to the class being declared. Like every empty class in this file, it adds
    /// no members and only restates the two attributes on the subclass itself.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicEnhancedBilledVendorCallChargeRejected : Unique.Lib.Model.Display.DynamicEnhancedBilledVendorCallChargeRejected
    {

    }

    /// <summary>
    /// Same pattern as the charge variant above: an empty subclass that gives this model a
    /// counterpart with the same name in this namespace.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicEnhancedBilledVendorCallRejected : Unique.Lib.Model.Display.DynamicEnhancedBilledVendorCallRejected
    {

    }

    /// <summary>
    /// The unbilled charge model mirrors the billed one at the top and is declared the same way,
    /// with no members of its own.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicEnhancedUnbilledVendorRejectedCallCharge : Unique.Lib.Model.Display.DynamicEnhancedUnbilledVendorRejectedCallCharge
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class DynamicEnhancedUnbilledVendorRejectedCall : Unique.Lib.Model.Display.DynamicEnhancedUnbilledVendorRejectedCall
    {

    }

    /// <summary>
    /// First class here that adds a child collection, with DynamicView as the parent and
    /// SubscriberColumnDefs rows as the children.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicView : Unique.Lib.Model.Display.DynamicView
    {
        /// <summary>
        /// The Ignore attribute marks this property as apart from the view's own row columns, and
        /// ForeignKey records the link. For a view whose GUID is g, the intended children are the
        /// SubscriberColumnDefs rows whose DynamicViewsGUID equals g. The auto-property has no
        /// initializer, so it stays null until something assigns it.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SubscriberColumnDefs", TargetColumn = "DynamicViewsGUID")]
        public IEnumerable<Unique.Lib.Model.Display.SubscriberColumnDef> SubscriberColumnDefRecords { get; set; }
    }

    /// <summary>
    /// EmailLogging's attachment collection below uses the Display base of this type as its element
    /// type, not this subclass.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class EmailAttachment : Unique.Lib.Model.Display.EmailAttachment
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EmailAttachmentCount : Unique.Lib.Model.Display.EmailAttachmentCount
    {

    }

    /// <summary>
    /// Log entries are parents of their attachments. The count variants around it declare no
    /// relations.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class EmailLogging : Unique.Lib.Model.Display.EmailLogging
    {
        /// <summary>
        /// An attachment belongs to a log entry whose GUID is g when its EmailLogGuid equals g. The
        /// target column is written with mixed case here, and each relation spells out its table
        /// name explicitly, because the table names don't always match the class names.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "EmailAttachment", TargetColumn = "EmailLogGuid")]
        public IEnumerable<Unique.Lib.Model.Display.EmailAttachment> EmailAttachmentRecords { get; set; }
    }

    [ExplicitColumns]
    [DisplayModel]
    public class EmailLoggingWithCount : Unique.Lib.Model.Display.EmailLoggingWithCount
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EmailTemplate : Unique.Lib.Model.Display.EmailTemplate
    {

    }

    /// <summary>
    /// The three safety-stock and availability views that start here are empty subclasses with no
    /// relations.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentAndServicesBelowLowSafetyStock : Unique.Lib.Model.Display.EquipmentAndServicesBelowLowSafetyStock
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentAndServicesBelowMediumSafetyStock : Unique.Lib.Model.Display.EquipmentAndServicesBelowMediumSafetyStock
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentAndServicesByTotalAvailable : Unique.Lib.Model.Display.EquipmentAndServicesByTotalAvailable
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentImage : Unique.Lib.Model.Display.EquipmentImage
    {

    }

    /// <summary>
    /// Both collections use the bare names EquipmentServiceMain and EquipmentServiceType. C#
    /// resolves these to the subclasses in this namespace before it looks at the using directive,
    /// so each element can hold its own child collections.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentReportCategory : Unique.Lib.Model.Display.EquipmentReportCategory
    {
        /// <summary>
        /// A main row belongs to this category when its ReportCategoryGUID equals the category's
        /// GUID.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "EquipmentServiceMain", TargetColumn = "ReportCategoryGUID")]
        public IEnumerable<EquipmentServiceMain> EquipmentServiceMainRecords { get; set; }

        /// <summary>
        /// This relation goes through DefaultReportCategoryGUID on Equipment_Service_Type, whose
        /// table name differs from the class name EquipmentServiceType.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Equipment_Service_Type", TargetColumn = "DefaultReportCategoryGUID")]
        public IEnumerable<EquipmentServiceType> EquipmentServiceTypeRecords { get; set; }
    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceAssignedBilledDateByAcct : Unique.Lib.Model.Display.EquipmentServiceAssignedBilledDateByAcct
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceAssignedItem : Unique.Lib.Model.Display.EquipmentServiceAssignedItem
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceAssignedLastBilledByAcct : Unique.Lib.Model.Display.EquipmentServiceAssignedLastBilledByAcct
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceAssignedLastRunByAcct : Unique.Lib.Model.Display.EquipmentServiceAssignedLastRunByAcct
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceAssignedList : Unique.Lib.Model.Display.EquipmentServiceAssignedList
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceAssignedViewWithoutSetButton : Unique.Lib.Model.Display.EquipmentServiceAssignedViewWithoutSetButton
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceBilledOneTime : Unique.Lib.Model.Display.EquipmentServiceBilledOneTime
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceBilledRecurring : Unique.Lib.Model.Display.EquipmentServiceBilledRecurring
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceBilledRecurringHistory : Unique.Lib.Model.Display.EquipmentServiceBilledRecurringHistory
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceFlatList : Unique.Lib.Model.Display.EquipmentServiceFlatList
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceFlatListDynamic : Unique.Lib.Model.Display.EquipmentServiceFlatListDynamic
    {

    }

    /// <summary>
    /// This class links four child tables by EquipmentServiceItemGUID. EquipmentServiceMain below
    /// lists the first three tables again, keyed by EquipmentServiceMainGUID. A row in those tables
    /// that sets both columns therefore matches an item and a main at once.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItem : Unique.Lib.Model.Display.EquipmentServiceItem
    {
        /// <summary>
        /// VendorMediaImportTemplateColumn is a bare name. It resolves to a class in this namespace
        /// if one exists, and otherwise to the Display model through the using directive.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorMediaImportTemplateColumn", TargetColumn = "EquipmentServiceItemGUID")]
        public IEnumerable<VendorMediaImportTemplateColumn> VendorMediaImportTemplateColumnRecords { get; set; }

        /// <summary>
        /// ConfigurationPackageItems is the plural table name, and the element type is the Display
        /// model given explicitly.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "ConfigurationPackageItems", TargetColumn = "EquipmentServiceItemGUID")]
        public IEnumerable<Unique.Lib.Model.Display.ConfigurationPackageItem> ConfigurationPackageItemRecords { get; set; }

        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorMediaImportTemplateRowFilterAlternateMapping", TargetColumn = "EquipmentServiceItemGUID")]
        public IEnumerable<Unique.Lib.Model.Display.VendorMediaImportTemplateRowFilterAlternateMapping> VendorMediaImportTemplateRowFilterAlternateMappingRecords { get; set; }

        /// <summary>
        /// The element type is the Display base, not the empty EquipmentServiceAssignedItem
        /// subclass declared earlier in this file.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "EquipmentServiceAssignedItem", TargetColumn = "EquipmentServiceItemGUID")]
        public IEnumerable<Unique.Lib.Model.Display.EquipmentServiceAssignedItem> EquipmentServiceAssignedItemRecords { get; set; }
    }

    /// <summary>
    /// The assigned-list, availability, dropdown and lookup views that follow are all empty
    /// subclasses.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemAssignedList : Unique.Lib.Model.Display.EquipmentServiceItemAssignedList
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemAssignedListDynamic : Unique.Lib.Model.Display.EquipmentServiceItemAssignedListDynamic
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemAssignedView : Unique.Lib.Model.Display.EquipmentServiceItemAssignedView
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemAvailability : Unique.Lib.Model.Display.EquipmentServiceItemAvailability
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemDropdown : Unique.Lib.Model.Display.EquipmentServiceItemDropdown
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemGlobalEdit : Unique.Lib.Model.Display.EquipmentServiceItemGlobalEdit
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemImportLookup : Unique.Lib.Model.Display.EquipmentServiceItemImportLookup
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemInUse : Unique.Lib.Model.Display.EquipmentServiceItemInUse
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemLastBilledList : Unique.Lib.Model.Display.EquipmentServiceItemLastBilledList
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemList : Unique.Lib.Model.Display.EquipmentServiceItemList
    {

    }

    /// <summary>
    /// This is the largest set of relations in the file. The main's GUID is matched against
    /// EquipmentServiceMainGUID for the import and package tables, and against a BillableCost
    /// column for images, pricing history and set-type associations.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceMain : Unique.Lib.Model.Display.EquipmentServiceMain
    {
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorMediaImportTemplateColumn", TargetColumn = "EquipmentServiceMainGUID")]
        public IEnumerable<VendorMediaImportTemplateColumn> VendorMediaImportTemplateColumnRecords { get; set; }

        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "ConfigurationPackageItems", TargetColumn = "EquipmentServiceMainGUID")]
        public IEnumerable<Unique.Lib.Model.Display.ConfigurationPackageItem> ConfigurationPackageItemRecords { get; set; }

        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorMediaImportTemplateRowFilterAlternateMapping", TargetColumn = "EquipmentServiceMainGUID")]
        public IEnumerable<Unique.Lib.Model.Display.VendorMediaImportTemplateRowFilterAlternateMapping> VendorMediaImportTemplateRowFilterAlternateMappingRecords { get; set; }

        /// <summary>
        /// EquipmentImages is keyed by BillableCostGuid, with mixed case. The pricing history and
        /// set-type tables below use BillableCostGUID.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "EquipmentImages", TargetColumn = "BillableCostGuid")]
        public IEnumerable<Unique.Lib.Model.Display.EquipmentImage> EquipmentImageRecords { get; set; }

        /// <summary>
        /// This property is typed with this namespace's EquipmentServiceItem, which carries four
        /// collections of its own. That allows a graph of main, then items, then assigned items.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "EquipmentServiceItem", TargetColumn = "EquipmentServiceMainGUID")]
        public IEnumerable<EquipmentServiceItem> EquipmentServiceItemRecords { get; set; }

        /// <summary>
        /// Equipment_Service_Pricing_History rows whose BillableCostGUID equals this main's GUID
        /// belong here.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Equipment_Service_Pricing_History", TargetColumn = "BillableCostGUID")]
        public IEnumerable<Unique.Lib.Model.Display.EquipmentServicePricingHistory> EquipmentServicePricingHistoryRecords { get; set; }

        /// <summary>
        /// Set-type association rows are keyed by BillableCostGUID, the same column name as pricing
        /// history.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Equipment_Service_Set_Type_Assoc", TargetColumn = "BillableCostGUID")]
        public IEnumerable<Unique.Lib.Model.Display.EquipmentServiceSetTypeAssoc> EquipmentServiceSetTypeAssocRecords { get; set; }
    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceMainDropdown : Unique.Lib.Model.Display.EquipmentServiceMainDropdown
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceMainDropdownDynamic : Unique.Lib.Model.Display.EquipmentServiceMainDropdownDynamic
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceMainDynamic : Unique.Lib.Model.Display.EquipmentServiceMainDynamic
    {

    }

    /// <summary>
    /// This is the subclass for pricing history, but EquipmentServiceMain above collects the
    /// Display base instead.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServicePricingHistory : Unique.Lib.Model.Display.EquipmentServicePricingHistory
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceSetTypeAssoc : Unique.Lib.Model.Display.EquipmentServiceSetTypeAssoc
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceSummaryList : Unique.Lib.Model.Display.EquipmentServiceSummaryList
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceSummaryListDynamic : Unique.Lib.Model.Display.EquipmentServiceSummaryListDynamic
    {

    }

    /// <summary>
    /// This class has five child relations, all keyed by the type's GUID, with a different column
    /// name in each table.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceType : Unique.Lib.Model.Display.EquipmentServiceType
    {
        /// <summary>
        /// An import template points at a type through DefaultBillableCostTypeGUID, so this
        /// collection holds the templates that use this type as their default.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Vendor_Media_Import_Templates", TargetColumn = "DefaultBillableCostTypeGUID")]
        public IEnumerable<VendorMediaImportTemplate> VendorMediaImportTemplateRecords { get; set; }

        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorMediaImportTemplateColumn", TargetColumn = "EquipmentServiceTypeGUID")]
        public IEnumerable<VendorMediaImportTemplateColumn> VendorMediaImportTemplateColumnRecords { get; set; }

        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorMediaImportTemplateRowFilterAlternateMapping", TargetColumn = "EquipmentServiceTypeGUID")]
        public IEnumerable<Unique.Lib.Model.Display.VendorMediaImportTemplateRowFilterAlternateMapping> VendorMediaImportTemplateRowFilterAlternateMappingRecords { get; set; }

        /// <summary>
        /// This property uses this namespace's EquipmentServiceMain. The same main row can also
        /// appear under EquipmentReportCategory, because the main carries both a type key and a
        /// category key.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "EquipmentServiceMain", TargetColumn = "EquipmentServiceTypeGUID")]
        public IEnumerable<EquipmentServiceMain> EquipmentServiceMainRecords { get; set; }

        /// <summary>
        /// The reimbursable association table is also keyed by EquipmentServiceTypeGUID, and its
        /// element type is the Display model.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountEquipmentServiceReimbursableAssociation", TargetColumn = "EquipmentServiceTypeGUID")]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountEquipmentServiceReimbursableAssociation> BillingAccountEquipmentServiceReimbursableAssociationRecords { get; set; }
    }

    [ExplicitColumns]
    [DisplayModel]
    public class EventSubscription : Unique.Lib.Model.Display.EventSubscription
    {

    }

    /// <summary>
    /// An event type is the parent of three tables, and each links through EventTypeGUID.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class EventType : Unique.Lib.Model.Display.EventType
    {
        /// <summary>
        /// ServiceManagerConfiguration is a bare name, resolved in this namespace first and then
        /// through the using directive.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "ServiceManagerConfiguration", TargetColumn = "EventTypeGUID")]
        public IEnumerable<ServiceManagerConfiguration> ServiceManagerConfigurationRecords { get; set; }

        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Notification", TargetColumn = "EventTypeGUID")]
        public IEnumerable<Unique.Lib.Model.Display.Notification> NotificationRecords { get; set; }

        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "EventSubscription", TargetColumn = "EventTypeGUID")]
        public IEnumerable<Unique.Lib.Model.Display.EventSubscription> EventSubscriptionRecords { get; set; }
    }

    /// <summary>
    /// An expansion module's set types by switch are the rows whose ExpansionModuleGUID equals its
    /// GUID.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class ExpansionModule : Unique.Lib.Model.Display.ExpansionModule
    {
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SetTypeBySwitchType", TargetColumn = "ExpansionModuleGUID")]
        public IEnumerable<SetTypeBySwitchType> SetTypeBySwitchTypeRecords { get; set; }
    }

    [ExplicitColumns]
    [DisplayModel]
    public class FavoriteMenusByUser : Unique.Lib.Model.Display.FavoriteMenusByUser
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class FeatPkgFeature : Unique.Lib.Model.Display.FeatPkgFeature
    {

    }

    /// <summary>
    /// The FeatureKeyMapFeatIndex and SetTemplate relations link through FkmGUID, while SetMain
    /// uses FeatureKeyMapGUID, so the target column has to be written for each table.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class FeatureKeyMap : Unique.Lib.Model.Display.FeatureKeyMap
    {
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "FeatureKeyMapFeatIndex", TargetColumn = "FkmGUID")]
        public IEnumerable<Unique.Lib.Model.Display.FeatureKeyMapFeatIndex> FeatureKeyMapFeatIndexRecords { get; set; }

        /// <summary>
        /// SetMain rows with FeatureKeyMapGUID equal to this map's GUID belong here.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SetMain", TargetColumn = "FeatureKeyMapGUID")]
        public IEnumerable<SetMain> SetMainRecords { get; set; }

        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SetTemplate", TargetColumn = "FkmGUID")]
        public IEnumerable<SetTemplate> SetTemplateRecords { get; set; }
    }

    [ExplicitColumns]
    [DisplayModel]
    public class FeatureKeyMapBySwitch : Unique.Lib.Model.Display.FeatureKeyMapBySwitch
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class FeatureKeyMapDataSync : Unique.Lib.Model.Display.FeatureKeyMapDataSync
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class FeatureKeyMapFeatIndex : Unique.Lib.Model.Display.FeatureKeyMapFeatIndex
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class FeatureKeyMapFeaturesDetailed : Unique.Lib.Model.Display.FeatureKeyMapFeaturesDetailed
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class FeaturePackageFeature : Unique.Lib.Model.Display.FeaturePackageFeature
    {

    }

    /// <summary>
    /// Unlike the classes above, the source column is spelled Guid here, and all three relations
    /// below use that spelling.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class FeaturePackage : Unique.Lib.Model.Display.FeaturePackage
    {
        /// <summary>
        /// The child table FeaturePackageFeatures links through FeaturePkgGuid. For a package whose
        /// Guid is p, the intended rows are those with FeaturePkgGuid = p.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "Guid", TargetTable = "FeaturePackageFeatures", TargetColumn = "FeaturePkgGuid")]
        public IEnumerable<Unique.Lib.Model.Display.FeaturePackageFeature> FeaturePackageFeatureRecords { get; set; }

        [Ignore]
        [ForeignKey(SourceColumn = "Guid", TargetTable = "DirectoryLineProperties", TargetColumn = "FeaturePackageGUID")]
        public IEnumerable<DirectoryLineProperty> DirectoryLinePropertyRecords { get; set; }

        /// <summary>
        /// SetTemplate is also a child of FeatureKeyMap through FkmGUID. A template row can
        /// therefore sit under both a key map and a feature package.
        /// </summary>
        [Ignore]
        [ForeignKey(SourceColumn = "Guid", TargetTable = "SetTemplate", TargetColumn = "FeaturePackageGUID")]
        public IEnumerable<SetTemplate> SetTemplateRecords { get; set; }
    }

    /// <summary>
    /// Activity-log field details are keyed by FieldCustomizationGUID.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class FieldCustomization : Unique.Lib.Model.Display.FieldCustomization
    {
        [Ignore]
        [ForeignKey(SourceColumn = "GUID", TargetTable = "UserActivityLogFieldDetail", TargetColumn = "FieldCustomizationGUID")]
        public IEnumerable<Unique.Lib.Model.Display.UserActivityLogFieldDetail> UserActivityLogFieldDetailRecords { get; set; }
    }

    [ExplicitColumns]
    [DisplayModel]
    public class FileAttachment : Unique.Lib.Model.Display.FileAttachment
    {

    }

    /// <summary>
    /// The fiscal-year and menu views are empty subclasses.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class FiscalYearByAccount : Unique.Lib.Model.Display.FiscalYearByAccount
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class FiscalYearMenuList : Unique.Lib.Model.Display.FiscalYearMenuList
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class FkmFeatureManufacturer : Unique.Lib.Model.Display.FkmFeatureManufacturer
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class FkmFeature : Unique.Lib.Model.Display.FkmFeature
    {

    }

    /// <summary>
    /// The two form layout views, admin and shared, declare no relations.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class FormLayoutAdmin : Unique.Lib.Model.Display.FormLayoutAdmin
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class FormLayoutShared : Unique.Lib.Model.Display.FormLayoutShared
    {

    }

    [ExplicitColumns]
    [DisplayModel]
    public class FrameworkDisplayHiddenFieldProfile : Unique.Lib.Model.Display.FrameworkDisplayHiddenFieldProfile
    {

    }

    /// <summary>
    /// This is the last class. Like the profile variant above, it only restates the two attributes
    /// on an empty subclass.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class FrameworkDisplayHiddenFieldSystem : Unique.Lib.Model.Display.FrameworkDisplayHiddenFieldSystem
    {

    }
}
