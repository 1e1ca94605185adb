namespace Unique.Meta.Def
{
    /// <summary>
    /// Stored as a byte, and interfaces carry the raw byte rather than this enum, so existing
    /// numbers must never be renumbered or reused. New categories take the next free value below
    /// 255. Undefined (0) is what an unset byte field reads as, while Unknown (255) is a separate
    /// explicit marker at the top of the range. A byte holding a value not listed here still casts
    /// to this enum without error, so code switching on it needs a default branch.
    /// </summary>
    public enum SystemMetadataCategory : byte
    {
        /// <summary>
        /// Default Metadata Category
        /// </summary>
        Undefined = 0,

        /// <summary>
        /// MetadataCategory for DbSchema table
        /// </summary>
        DbSchema = 1,

        /// <summary>
        /// MetadataCategory for Menu
        /// </summary>
        Menu = 2,

        /// <summary>
        /// MetadataCategory for View
        /// </summary>
        View = 3,

        /// <summary>
        /// MetadataCategory for Record Template
        /// </summary>
        RecordTemplate = 4,

        /// <summary>
        /// MetadataCategory for Display
        /// </summary>
        Display = 5,

        /// <summary>
        /// MetadataCategory for Report
        /// </summary>
        Report = 6,

        /// <summary>
        /// MetadataCategory for Translation
        /// </summary>
        Translation = 7,

        /// <summary>
        /// MetadataCategory for Profiles.
        /// </summary>
        ProfileLimitAssoc = 8,

        /// <summary>
        /// MetadataCategory for default data
        /// </summary>        
        DefaultData = 9,

        /// <summary>
        /// MetadataCategory for Custom Report Email Delivery options.
        /// </summary>
        CustomReportDelivery = 10,

        /// <summary>
        /// MetadataCategory for external integration.
        /// </summary>
        ExternalIntegration = 11,

        /// <summary>
        /// MetadataCategory for the Dashboard Shared Charts 
        /// </summary>
        DashboardChart = 12,

        /// <summary>
        /// MetadataCategory for Record Layout.
        /// </summary>
        RecordLayout = 13,

        /// <summary>
        /// MetadataCategory for System.
        /// </summary>
        System = 14,

        /// <summary>
        /// MetadataCategory for Data Rule Metadata.
        /// </summary>
        DataRule = 15,

        /// <summary>
        /// MetadataCategory for SchemaDeleteRenameList
        /// </summary>
        SchemaDeleteRenameList = 16,

        /// <summary>
        /// MetadataCategory for Custom UI Layout.
        /// </summary>
        CustomUILayout = 17,

        /// <summary>
        /// MetadataCategory for Custom Component.
        /// </summary>
        CustomComponent = 18,

        /// <summary>
        /// MetadataCategory for the WebLayout mapping.
        /// </summary>
        CairsWebLayout = 19,

        /// <summary>
        /// MetadataCategory for CustomReports Metadata
        /// </summary>
        DropdownReport = 20,

        /// <summary>
        /// Metadata Category for the Action Tab
        /// </summary>
        Action = 21,
        /// <summary>
        /// Values 22 to 25 have no doc comments, but the same rule applies: keep their numbers
        /// unchanged.
        /// </summary>
        LinkedReport = 22,
        WorkFlowWorkCenterForm = 23,
        SwitchSpecificControl = 24,
        Cairs7RecordLayout = 25,

        /// <summary>
        /// Marks stored metadata rows that a version update keeps (the metadata import passes it
        /// in its skip list, so the merge does not clean such rows up). The first commit shows no
        /// value for it; 26 is the next free one.
        /// </summary>
        SkipOnVersionUpdate = 26,

        /// <summary>
        /// MetadataCategory of the ad hoc display reports (the upgrade removes its SPBillingDetail
        /// and SPCallCharges rows). No value is shown for it anywhere; 27 is the next free one.
        /// </summary>
        AdHocDisplayReports = 27,

        /// <summary>
        /// The report list of a record layout module (019 ReportMenuControl builds it from the
        /// layout's panes). No value is shown for it anywhere; 28 is the next free one.
        /// </summary>
        LayoutModule = 28,

        /// <summary>
        /// Categories the metadata type list (MetadataCategory) and the export's category list
        /// (EnumList) name and that have no stored category above; no value is shown for them
        /// anywhere, so they take the next free ones. No metadata item class belongs to them.
        /// </summary>
        LDCONFIG = 29,
        FILE_MAINTENACE = 30,
        SETTINGS_MAINTENANCE = 31,
        WALLY_TRANSLATION = 32,
        INTERFACE_SCHEDULE = 33,
        RECORD_TYPE = 34,
        EMAIL_SIGNATURE = 35,
        RECORD_FORM_PROPERTY = 36,
        DOCUMENT_LAYOUT = 37,
        UNCATEGORIZED = 38,

        /// <summary>
        /// Other names of the categories above.
        /// </summary>
        Datadictionary = DbSchema,
        FieldTranslation = Translation,
        SchemaMeta = SchemaDeleteRenameList,
        SchemaObject = DbSchema,
        Schema = DbSchema,
        RelationshipObject = SchemaDeleteRenameList,
        // Names the report designer (019 FrmCustomReport, CustomReportViewModel) gives the
        // categories: a record report hangs under its table's schema, the report groups of an
        // external system are its external integration (SystemMetadataMain.DoSelect loads the
        // integration for that parent), and ExternalDelivery is the custom report delivery.
        RECORD = Schema,
        LISTENER = ExternalIntegration,
        REPORTS = ExternalIntegration,
        ExternalDelivery = CustomReportDelivery,
        // Names of 018: GlobalCustomReport stores the global custom reports as Report items and
        // loads an integration's reports under ExternalIntegration; RecordLayout stores its
        // layouts as RecordLayout items.
        Report_Config = Report,
        External_Integration = ExternalIntegration,
        Setup_Global_Custom_Report = RecordLayout,
        // The report lists of the client's ReportGridControl (the ParentCategory of its list and
        // the report type it hands to the designer): a record's list hangs under its schema and
        // keeps the ShowOnRecord reports, a menu form's list under its menu (ShowInMenu), and a
        // list built from a layout's panes is the layout module's.
        RecordReportGroup = Schema,
        SchemaReportGroup = Menu,
        VirtualReportGroup = LayoutModule,
        // The pane reports a record layout exports (019 RecordLayoutManager), as the report menu
        // lists a layout's pane reports.
        RecordActivity = LayoutModule,
        // The data sources of the report builder that 013's note conversion repoints (the global
        // reports, stored as Report items by 018 GlobalCustomReport).
        BuilderDataSources = Report,
        // 001 FrmCustomerCodeEnhancedDetail: the custom billing reports, stored as Report items.
        WebReport = Report,

        Unknown = 255
    }
}
