/*
 * Gathers the string keys and display texts that the program shares across its parts under one
 * class, grouped into nested classes by area, so that code putting a value into a shared store and
 * code reading it back name the same entry. Apart from an empty constructor, the helper
 * FavoriteSettings.GetViewKey and a few enums, every member is a compile-time string constant. The
 * class therefore holds no state and needs no calls in any order. Several nested groups build
 * their keys by joining a private prefix constant to a suffix, which keeps keys of different
 * groups apart even where the suffix repeats. C# copies const values into each assembly that
 * references them when that assembly compiles, so a changed value here reaches other assemblies
 * only after they are rebuilt.
 */
namespace Unique.CAIRS.Common
{
    /// <summary>
    /// The StateItems class holds a list of string constants. These string constants
    /// are used to store and retrieve data from the request context, the session context, the
    /// application context or the user context.
    /// </summary>
    public class StateItems
    {
        /// <summary>
        /// The constructor does nothing, and every field is const, so an instance carries no data.
        /// C# only lets const members be reached through the type name, as in StateItems.GUID, so
        /// creating an instance gains nothing.
        /// </summary>
        public StateItems()
        { }
        /// <summary>
        /// The five keys declared one by one here use text identical to their names. Only the
        /// string value reaches the code that uses it as a key, so renaming a field keeps its text
        /// unchanged, while editing the text changes which entry it addresses.
        /// </summary>
        public const string DoNotAddAssignmentRecord = "DoNotAddAssignmentRecord";
        public const string TopXPercent = "TopXPercent";
        public const string ShowWarning = "ShowWarning";
        public const string SessionStorageGuid = "SessionStorageGuid";
        public const string LoggingIn_SecurityMonitorUpdate = "LoggingIn_SecurityMonitorUpdate"; //Admin

        /// <summary>
        /// One declaration holds the bulk of the keys, and each comma-separated declarator is its
        /// own public const string. Several values differ from their names: SyncLogGuid holds
        /// IsSwitchSyncRequest, IsActive holds IsAvailable, ModelState holds Modelstate, SiteGuid
        /// holds Site_GUID, and UserPrivs holds PrivilegeSessionKey, the same text as
        /// Cache.Privileges.SESSIONKEY, so those two address one entry. Raw text used instead of a
        /// constant must match the value, not the name. Some values contain spaces or whole
        /// sentences, and TenMilAllotementValue holds digits as a string, so any numeric use needs
        /// parsing.
        /// </summary>
        public const string
            NumberSegmentDevice = "Item Number or Name",
            SubscriberName = "SubscriberName",
            AccountGuid = "AccountGUID",
            AccountList = "AccountList",
            FiscalYear = "FiscalYear",
            AccountType = "AccountType",
            BillingAccountGUID = "BillingAccountGUID",
            AddressGUID = "AddressGUID",
            TemplateGUID = "TemplateGUID",
            UserSettingName = "UserSettingName",
            ChargeType = "ChargeType",
            IsLandscape = "IsLandscape",
            AddressCount = "AddressCount",
            AutoNumberType = "AutoNumberType",
            AccountNumberAutoSet = "AccountNumberAutoSet",
            AutoNumberNotEnabled = "AutoNumberNotEnabled",
            DataSet = "DataSet",
            SecondaryDataset = "SecondaryDataset",
            DataTable = "DataTable",
            SecondaryDataTable = "SecondaryDataTable",
            TertiaryDataTable = "TertiaryDataTable",
            DataRow = "DataRow",
            DTOList = "DTOList",
            DTOLoader = "DTOLoader",
            DTOSingle = "DTOSingle",
            DTORecordDataException = "DTORecordDataException",
            BindableMasterObject = "BindableMasterObject",
            ProcessStartTime = "ProcessStartTime",
            Data = "Data",
            Properties = "Properties",
            BillingStartDate = "BillingStartDate",
            BillingEndDate = "BillingEndDate",
            ReturnValue = "ReturnValue",
            SetMainGUID = "SetMainGUID",
            ModifiedAnalogAppearances = "ModifiedAnalogAppearances",
            OriginalSelectCommand = "OriginalSelectCommand",
            Privileges = "Privileges",
            FlatFile = "FlatFile",
            GUID = "GUID",
            GroupGUID = "GroupGUID",
            AppearancesAlreadyDeletedOnSet = "AppearancesAlreadyDeletedOnSet", // used in ImportUserAccpount and SearchFinder to aid new user creation in Avaya
            GUIDList = "GUIDList",
            CheckAllPorts = "CheckAllPorts",   // used to select all ports when searching for psuedo ports on endpoints
            NotInSwitchRecords = "NotInSwitchRecords",  // used to indicate extonly radio buttom is selected
            ModelState = "Modelstate",
            ModelStateChunk = "ModelStateChunk",
            RelatedGUID = "RelatedGUID",
            AssignmentGUID = "AssignmentGUID",
            BillableItemGUID = "BillableItemGUID",
            BilledAssign ="BilledAssign",
            BilledAssignmentItems = "BilledAssignmentItems",
            BilledAssignmentAccounts = "BilledAssignmentAccounts",
            HowMany = "HowMany",
            HasMultiCreateSuccess = "HasMultiCreateSuccess",
            BACGUID = "BACGUID",
            SiteGuid = "Site_GUID",
            SiteName = "SiteName",
            UserGuid = "UserGUID",
            UserNames = "UserNames",
            Users = "Users",
            UserPrivs = "PrivilegeSessionKey",
            BuildingGUID = "Building_GUID",
            BillableCostGUID = "BillableCostGUID",
            BillingPeriodGUID = "BillingPeriodGUID",
            BillCertifyGUID = "BillCertifyGUID",
            ConnectionGUID = "ConnectionGUID",
            ProfileGUID = "profileGUID",
            ProjectGUID = "ProjectGUID",
            ParentGUID = "Parent_GUID",
            PortGroupGUID = "PortGroupGUID",
            AmbiguousGUID = "Ambiguous_GUID",
            TableName = "Table_Name",
            TableIndex = "TableIndex",
            LevelNumber = "LevelNumber",
            LevelName = "LevelName",
            InitialListRecordCount = "InitialListRecordCount",
            HighestOrglevel = "HighestOrgLevel",
            HighestSiteLevel = "HighestSiteLevel",
            DropDown = "DropDownSet",
            DropdownField = "DropdownField",
            SiteDescription = "Site_Description",
            NextSiteLevel = "NextSiteLevel",
            NextOrgLevel = "NextOrgLevel",
                                        EMailAddress = "EMailAddress",
                                        EMailAddress_To = "EMailAddress_To",
                                        EMailAddress_CC = "EMailAddress_CC",
                                        EMailAddress_BCC = "EMailAddress_BCC",
                                        EMailSubject = "EMailSubject",
                                        EMailBody = "EMailBody",
                                        EMailLink = "EMailLink",
                                        SwitchGUID = "SwitchGUID",
                                        SwitchName = "SwitchName",
                                        ToSwitchGuid = "ToSwitchGUID",
                                        FromSwitchGuid = "FromSwitchGUID",
                                        SwitchScriptDataRowState = "SwitchScriptDataRowState",
                                        SwitchSyncReportType = "SwitchSyncReportType",
                                        SwitchScriptAssocFormIsField = "SwitchScriptAssocFormIsField",
              DialPlanGUID = "DialPlanGUID",
              ValueKey = "ValueKEY",
              Key = "Key",
              DataVALUE = "DataVALUE",
              Value = "Value",
              DataDescription = "DataDescription",
              NumberRangeCondition = "NumberRangeCondition",
              ExceptionObject = "ExceptionObject",
                                        NumberRangeGUID = "NumberRangeGUID",
              NumberPlanListingGUID = "NumberPlanListingGUID",
              NumberPlanGroupGuid = "NumberPlanGroupGuid",
              AsiUrl = "AsiUrl",
              IsWebRequest = "IsWebRequest",
              WaitForScript = "WaitForScript",
            AsiWebServiceResponse = "AsiWebServiceResponse",
                                        SyncLogGuid = "IsSwitchSyncRequest",
                                        ClientIpAddress = "ClientIpAddress", ClientComputerName = "ClientComputerName",
            TerminalGUID = "TerminalGUID", NewTerminalGUID = "NewTerminalGUID", chkDeleteTerminalIfEmpty = "chkDeleteTerminalIfEmpty",
                                        Successful = "Successful", Overlaped = "Overlaped",
                                        DirectoryExtGUID = "DirectoryExtGUID", DirectoryNoMask = "DirectoryNoMask",
                                        SMACommunicator = "SMACommunicator", SMA = "SMA", SMASessionID = "SMASessionID",
            ComputerName = "ComputerName", SwitchType = "SwitchType", SwitchType2 = "SwitchType2", SwitchSettingType = "SwitchSettingType", SyncType = "SyncType",
            NumberList = "NumberList", ReserveDN = "ReserveDN", NoSerialize = "NoSerialize",
                                        AssociationSet = "AssociationSet", AssociationSetGuidForNew = "AssociationSetGuidForNew", AssociationSetGuidForExisting = "AssociationSetGuidForExisting",
            TdmToVoipData = "TdmToVoipData", FromTdmToVoip = "FromTdmToVoip",
                                        NewVoipNumber = "NewVoipNumber", OldAssignmet = "OldAssignment", AddToExistingAssignmentRecord = "AddToExistingAssignmentRecord",
             Associations = "Associations",
                                        SwitchSummaryItems = "SwitchSummaryItems", MasterSwitchSummaryData = "MasterSwitchSummaryData",
                                        SwitchSummaryItemDetail = "SwitchSummaryItemDetail", Password = "Password",
                                        ErrorDetails = "ErrorDetails", ExistingData = "ExistingData",

                                        GroupByType = "GroupByType", ReplaceAllItems = "ReplaceAllItems",

            Notification_Message = "Notification_Message", CouldNotLocateACommercialNumberPlan = "Could not locate a commercial number plan",
            CloseAfterSave = "CloseAfterSave",
            CallPickUpGroupGUID = "CallPickUpGroupGUID",
            CallPickUpGroupGUID2 = "CallPickUpGroupGUID2",
            PortGUID = "PortGUID",
            SetButtonGUID = "SetButtonGUID",
            ListOfSomeType = "ListOfSomeType",
            IsApplied = "IsApplied",
            IsAssigned = "IsAssigned",
            ScriptRunList = "ScriptRunList",
            ScriptParameterList= "ScriptParameterList",
            RequestID = "RequestId",
            DoAsync = "DoAsync",
            RequestBtnNumber = "RequestBtnNumber",
            RequestBtnType = "RequestBtnType",
            RequestIDRelate = "RequestIDRelate",
            Schedule = "Schedule",
                                        StatusCode = "StatusCode",
                                        StatusMsg = "StatusMsg",
                                        ErrorMsg = "ErrorMsg",
                                        IsNullORIsNotNull = "IsNullORIsNotNull",
                                        SubscriberGUID = "SubscriberGUID",
                                        TCOGUID = "TCOGUID",
                                        SuperTCOGuid = "SuperTCOGuid",
                                        RMGuid = "RMGuid",
                                        OrgList = "OrganizationList",
                                        AssignmentType = "AssignmentType",
            WorkFlowGUID = "WorkFlowGUID",
            WorkFlowDataSet = "WorkFlowDataSet",
            WorkFlowMainTable = "WorkFlowMainTable",
            WorkOrderModel = "WorkOrderModel",
            DaysToCompletion = "DaysToCompletion",
            Name = "Name",
            WorkCenterData = "WorkCenterData",
            FieldGUID = "FieldGUID",
            NewFkm = "NewFkm",
            FileGUID = "FileGUID",
            SetTypeGuid = "SetTypeGuid",
            SetTypeBySwitchTypeGuid = "SetTypeBySwitchTypeGuid",
            SetTemplateGuid = "SetTemplateGuid",
            SetManufacturer = "SetManufacturer",
            DialCodesGroupGUID = "DialCodesGroupGUID",
            CallPricingGroupGUID = "CallPricingGroupGUID",
            IgnoreProfileDataLimitByFilters = "IgnoreProfileDataLimitByFilters",
            MinLength = "MinLength",
            MaxLength = "MaxLength",
            FromDate = "FromDate",
            ToDate = "ToDate",
            BillDate = "BillDate",
            DueDate = "DueDate",
            Sequence = "Sequence",
            HasHeader = "HasHeader",
            HeaderStr = "HeaderStr",
            IsBillOverlayPreview = "IsBillOverlayPreview",
            BillOverlayGUID = "BillOverlayGUID",
            Basic = "Basic",
            Detail = "Detail",
            CardType = "CardType",
            COMPLETED = "Completed",
            Connect = "Connect",
            DefaultCallType = "DefaultCallType",
            DistinctFldName = "DistinctFldName",

            FAILED = "Failed",
            Free = "Free",      // Counter Caption
            Bad = "Bad",      // Counter Caption

            GridTable = "GridTable",
            HasTypeUsed = "HasTypeUsed",
            IsReadOnly = "IsReadOnly",
            IsHidden = "IsHidden",
            IsDropDown = "IsDropDown",

            NumberOfMatching = "NumberOfMatching",
            Port_Types = "Port Types",  // table name
            Percentage = "Percentage",
            PercentUsed = "Percentage Used",       // Header field/cap/column name for grid
            PercentFree = "Percentage Free",       // Header field/cap/column name for grid
            PercentBad = "Percentage Bad",       // Header field/cap/column name for grid

            PortSearchKey = "PortSearchKey",
            Processing = "Processing..",

            TotalPorts = "Total Ports",
            Used = "Used",

            DoDisplay = "DoDisplay",
            Is_Service_Type = "Is_Service_Type",
            ControlNumberMonth = "ControlNumberMonth", ControlNumberYear = "ControlNumberYear",
            IsSaveAll = "IsSaveAll",
            IsCanceled = "IsCanceled",
            IsActive = "IsAvailable",
            IsValid = "IsValid",
            IsImported = "IsImported",
            IsBilled = "IsBilled", UpdatedNumbers = "UpdatedNumbers",
            IsOfficial = "IsOfficial",
            MediaImpPrjGUID = "MediaImpPrjGUID",
            CallTimeVariance = "CallTimeVariance", DurationVariance = "DurationVariance",
            ComparisonSummaryGUID = "ComparisonSummaryGUID",
            IsDisputable = "IsDisputable",
            IsParent = "IsParent",
            NumberOfImported = "NumberOfImported",

            WhereClause = "WhereClause",

            Calls_Field = "Calls Field",
            Imported_Field = "Imported Field",
            CallTypeArray = "CallTypeArray",
            CallType = "CallType",
            CallTime = "Call_Time",
            AreaCode = "Area_Code",
            ExchCode = "EXCH_Code",
            CallingCode = "Calling_Code",

            MediaFile = "MediaFile",
            Delimeter = "Delimeter",
            MappingArray = "Mapping_Array",
            CallsTypeArray = "CallsTypeArray",
            ImportedTypeArray = "ImportedTypeArray",
            CallTypeIndex = "CallTypeIndex",
            CallDateIndex = "CallDateIndex",
            CallTimeIndex = "CallTimeIndex",
            CallCodeIndex = "CallingCodeIndex",
            AreaCodeIndex = "AreaCodeIndex",
            EXCHCodeIndex = "ExchCodeIndex",
            CalledNumIndex = "CalledNumberIndex",

            ExchangeRate = "ExchangeRate",



            DuplicateGUIDList = "DuplicateGUIDList",
            CurrentGUIDList = "CurrentGUIDList",
            TopGUIDList = "TopGUIDList",
            ToBeGoneGUIDList = "ToBeGoneGUIDList",
            BillProcessList = "BillProcessList",
            Precedence = "Precedence",
            EmptyString = "EmptyString",
            WorkOrderGUID = "WorkOrderGUID", WorkOrderNumber = "WorkOrderNumber",
            WorkFlowClass = "WorkFlowClass",
            WorkCenterGUID = "WorkCenterGUID",
            HasOrgAssigned = "HasOrgAssigned",
            SetTypeImage = "SetTypeImage",
            WorkOrderStatus = "WorkOrderStatus", WorkCenterStatus = "WorkCenterStatus", ActivityNote = "ActivityNote",
            ItemGUID = "ItemGUID",

            // Package specifics
            HasPackages = "HasPackages", PackageObject = "WorkOrderPackageObject", ComponentRecordGUID = "ComponentRecordGUID",
            AltGUID = "AltGUID", ComponentName = "ComponentName", TempJackForDeletion = "TEMPJACK", FieldName = "Field_Name", SchemaName = "SchemaName",
            SchemaObject = "SchemaObject", RowState = "RowState", ScriptGUID = "ScriptGUID",
            ScriptParameters = "ScriptParameters",
            DumpRange = "DumpRange",
            DumpRangeStart = "DumpRangeStart",
            DumpRangeEnd = "DumpRangeEnd",

            Component = "Component", ComponentList = "ComponentList",
            CustomFields = "Custom Fields", CustomDropDown = "CustomDropDown", NoDropDown = "NoDropDown",

            Device = "Device", PhoneNumber = "PhoneNumber", DirectoryMain = "Directory_Main", SubAction = "SubAction",
            DirectoryExtension = "Directory_Extension",

            Subscriber = "Subscriber", Organization = "Organization", OrgGUID = "OrgGUID",
            Circuits = "Circuits", SetDevices = "Set_Devices", SetDeviceGUID = "Set_Device_GUID", GetPrimTblFromViewSch = "GetPrimTblFromViewSch",
            CircuitGUID = "Circuit_GUID",
            SetType = "Set_Type", VirtualButtons = "_VirtualButtons", Segment = "Segment",
            BAC = "Billing_Account_Code", BillableType = "BillableType", PrimaryBilledName = "PrimaryBilledName",
            Building = "Building",
            Room = "Room",
            Terminal = "Terminal",
            InstallDate = "Install_Date",
            FromRange = "FromRange", ToRange = "ToRange", RowNumber = "RowNumber",

            DedicatedPlant = "DedicatedPlant",
            IncludeDedicatePlant = "IncludeDedicatedPlant",
            EqServViewType = "EqServViewType",
            EquipmentName = "Equipment_Name",

            OneTime = "OneTime", OneTimeCost = "One Time Cost", Reoccuring = "Reoccuring", ActiveLines = "ActiveLines",   // For Pricing History
            TotalAmt = "Total_Amount",

            DBTransaction = "DBTransaction",
            DBConnection = "DBConnection",

            OnLoad = "OnLoad",
            PathGuidList = "PathGuidList",
            CrossConnectGUID = "CrossConnectGUID",
            Category = "Category",
            SearchGroup = "SearchGroup",
            HideSMAInput = "HideSMAInput",
            SMA_EOL = "SMA_EOL",

            SearchText = "SearchText",
            WorkOrderFieldProperties = "WorkOrderFieldProperties",
            UseWopr = "UseWopr",
            MaxIdleSMAMinutes = "MaxIdleSMAMinutes",
            ScriptTableAssoc = "ScriptTableAssoc",
            CairsRelatedTable = "CairsRelatedTable", CairsRelatedField = "CairsRelatedField",
            ScriptType = "ScriptType", SearchItem = "SearchItem", ScriptStuff = "ScriptStuff",

            ClassOfServiceNameGuid = "ClassOfServiceNameGuid",
            ClassOfServiceGUID = "ClassOfServiceGUID",
            ClassOfRestrictionGUID = "ClassOfRestrictionGUID",
            RelatedRecordGUID = "RelatedRecordGUID",

            SwitchHuntMemberGUID = "SwitchHuntMemberGUID",
            SystemSetting = "Setting_Name",
            SwitchHuntGroupGUID = "SwitchHuntGroupGUID",
            SwitchHuntMemberNextPosition = "SwitchHuntMemberNextPosition", SwitchHuntType = "SwitchHuntType",

            /// <summary>
            /// Used by IDUtility as the search criteria for cisco component ids in the config file.
            /// </summary>
            _CAIRS = "_CAIRS",
            CairsDialPrefix = "CairsDialPrefix",

            OrderByClause = "OrderByClause",
            WarningCollection = "WarningCollection",
            Features = "Features", FeaturePackageGUID = "FeaturePackageGUID",
            FkmGUID = "FkmGUID", ButtonNumber = "ButtonNumber", ButtonType = "ButtonType", AddOnCount = "AddOnCount",
            DoNotDeleteCairsOnlyRec = "DoNotDeleteCairsOnlyRec",
            PortName = "PortName",
            WebComponent = "WebComponent",
            BillingAccountFundingGuid = "BillingAccountFundingGuid",
            ReturnMessage = "ReturnMessage",
            DebugMode = "DebugMode",
            DiagnosticMode = "DiagnosticMode",
            DiagnosticResults = "DiagnosticResults",
            TestOnly = "TestOnly", PackageAction = "PackageAction", PackageType = "PackageType", Position = "Position",
            OldSwitchName = "OldSwitchName", NewSwitchName = "NewSwitchName",
            OldDirectoryNumberMatchPrefix = "OldDirectoryNumberMatchPrefix", NewDirectoryNumberMatchPrefix = "NewDirectoryNumberMatchPrefix",
            LogAction = "LogAction",
            ClearServiceLog = "ClearServiceLog",
            SkipLogDetails = "SkipLogDetails",
            CrossImportDetailTable = "CrossImportDetailTable",
            FnSelected = "Selected",
            FriendlyDataName = "FriendlyDataName",
            Quantity = "Quantity",
            GroupByFieldDataType = "GroupByFieldDataType",
            CurrentUserIsNotAuthorized = "current user is not authorized",
            SkipExtendedProperties="SkipExtendedProperties",
            DropdownGuidFilterHashSet = "DropdownGuidFilterHashSet",
            BasicDropdown= "BasicDropdown",
            CustomValue = "CustomDTOValue",
            CustomValueRaw = "CustomValueRaw",
            MetadataGeneratedInternally = "MetaGeneratedInternally",
            MetadataMainList = "MetadataList",
            JsonData = "JsonData",
            FileImportGuidDictionary = "FileImportDictionary",
            UpdateDb = "UpdateDb",
            SchemaList = "SchemaList",
            TranslationList = "TranslationList", XX = "XX", FromDatabase = "From Database",
            CaptionReplacementList = "CaptionReplacementList",
            InvoiceDate = "InvoiceDate",
            RecordUpdated = "RecordUpdated",
            SelectAll = "Select All", DeselectAll = "Deselect All",
            SiteCollection = "Site Collection",
            SwitchCollection = "Switch Collection",
            CallTypeCollection = "Call Type Collection",
            PricingHistoryOneTime = "PricingHistoryOneTime",
            PricingHistoryRecurring = "PricingHistoryRecurring",
            InvoiceNumber = "InvoiceNumber",
            TenMilAllotementValue = "10000000",
            FileSize = "FileSize",
            SchemaRenameDeleteList = "SchemaRenameDeleteList",
            LoadConnectivityObject = "LoadConnectivityObject",
            AddNewComponentOnWO = "AddNewComponentOnWO",
            CoreLogin = "CoreLogin",
            OSSGate = "OSSGate",
            RLogin = "RLogin",
            RLoginCore = "RLoginCore",
            Standard = "Standard",
            SSH = "SSH",
            AvayaAES = "AvayaAES",
            AvayaSMGR = "AvayaSMGR",
            AvayaSM = "AvayaSM",
            AvayaCM = "AvayaCM",
            SwitchInstance = "SwitchInstance",
            ServerRevision = "ServerRevision",
            ServerIdentifier = "ServerIdentifier",
            ServerProcessData = "ServerProcessData",
            ParentTable = "ParentTable";

        /// <summary>
        /// Besides Category and Descript, which hold readable phrases, the members pair an action
        /// word (Email, Notify or Sound) with a record word (Order or Trouble) and an ending (Me or
        /// WC). That gives twelve setting names, each with text equal to its field name. Checked
        /// and Unchecked are two further texts kept beside them.
        /// </summary>
        public class EmailSettings {
            /// <summary>
            /// Category here holds Email Setting, a different text from the top-level
            /// StateItems.Category and from FavoriteSettings.Category. Inside this nested class the
            /// bare name Category resolves to this member first, so code outside must qualify which
            /// one it means.
            /// </summary>
            public const string Category = "Email Setting", Descript = "Settings of Emailing, Notification and Sound",

            EmailOrderMe = "EmailOrderMe", EmailOrderWC = "EmailOrderWC",
            EmailTroubleMe = "EmailTroubleMe", EmailTroubleWC = "EmailTroubleWC",
            NotifyOrderMe = "NotifyOrderMe", NotifyOrderWC = "NotifyOrderWC", NotifyTroubleMe = "NotifyTroubleMe", NotifyTroubleWC = "NotifyTroubleWC",
            SoundOrderMe = "SoundOrderMe", SoundOrderWC = "SoundOrderWC", SoundTroubleMe = "SoundTroubleMe", SoundTroubleWC = "SoundTroubleWC",
            Checked = "Checked", Unchecked = "Unchecked";
        }

        /// <summary>
        /// Groups the names under which favorites are kept. Menus use one fixed name, while view
        /// names are not fixed: they are formed per storage key by GetViewKey.
        /// </summary>
        public class FavoriteSettings {
            /// <summary>
            /// ViewPrefix ends in a space, a hyphen and a space, and GetViewKey appends the storage
            /// key directly after it. Editing this text changes every key GetViewKey returns.
            /// </summary>
            public const string Category = "Favorites",
                                Menu = "Favorite Menus",
                                ViewPrefix = "Favorite View - "; //Followed by the storage key.
            /// <summary>
            /// Builds a view key by plain concatenation; for the storage key Grid1 the result is
            /// Favorite View - Grid1. No trimming or checking happens, so keys that differ only in
            /// case or spacing give different results. A null argument yields the bare prefix,
            /// because C# string concatenation treats null as empty.
            /// </summary>
            public static string GetViewKey(string storageKey) { return ViewPrefix + storageKey; }
        }

        /// <summary>
        /// Name, DisplayName and GUID carry a ServiceManagerProcesses prefix, which keeps them
        /// apart from the top-level Name and GUID keys, whose texts are the bare words. The
        /// remaining members are titles written as plain phrases with spaces and punctuation, not
        /// prefixed keys, so new entries must follow whichever of the two spellings their group
        /// uses.
        /// </summary>
        public class ServiceManagerProcesses {
            /// <summary>
            /// Several titles describe an action rather than echo the field name.
            /// AccountStatusManagement holds Update account status, LatePaymentManagement holds
            /// Find Overdue Accounts, and ActivityLogManager holds Delete old activity log records,
            /// so searching the code by title text does not find the field name.
            /// </summary>
            public const string Name = "ServiceManagerProcessesName",
                                DisplayName = "ServiceManagerProcessesDisplayName",
                                GUID = "ServiceManagerProcessesGUID",
                                CleanUpUsersNotLoggedIn = "Clean Up Users Not Logged in",
                                RollbackBilling = "Rollback Billing",
                                TollTicketControlNumberCreator = "Toll Ticket Control Numbers Creator",
                                TollTicketReminders = "Toll Ticket Reminders",
                                AccountStatusManagement = "Update account status",
                                ActivityLogManager = "Delete old activity log records",
                                BillExecutionManager = "Execute Billing",
                                CallSyncManager = "Update call record data",
                                CallOwnershipChangeManager = "Change call ownership",
                                TollTicketCallMatchManager = "Toll Ticket call match manager",
                                VendorMediaImportManager = "Vendor Media Import Manager",
                                DynamicBillingManager = "Dynamic Billing Manager",
                                DataSync_EWSD = "EWSD Data Sync",
                                DataSync = "Data Sync",
                                DataSyncRecurrenceScheduling = "Schedule a Recurrence Pattern for the Data Sync",
                                DeliverBills = "Deliver Bills",
                                ImportedCrossConnectTransfer = "Transfer Imported Cross Connects",
                                LatePaymentManagement = "Find Overdue Accounts",
                                PaymentDistribution = "Create Payment Distribution",
                                DataSync_EWSD_Set_ImportAll = "EWSD Set Device Import All",
                                Run911Interface = "911 Interface",
                                Run411Interface = "411 Interface",
                                RepriceCalls = "Reprice Calls",
                                ReassignAccounts = "Reassign Accounts",
                                DirectoryTransferManager = "Directory Transfer Manager",
                                FixBilledAssignmentOutOfSyncCallRecord = "Fix BilledAssignment Extension Out of Sync with Call Record Extension",
                                RemoveDuplicateAccountManagement = "Remove Duplicate Account Management Records",
                                CheckUceStatus = "Check UCE Status",
                                UceCollectionMonitoring = "UCE Collection Monitoring",
                                ClearOldUCEEvents = "Clear Old UCE Events",
                                CiscoSwitchSync = "Cisco Switch Sync",
                                CiscoChangesOnlySwitchSync = "Cisco Changes Only Switch Sync",
                                CiscoRegistrationSync = "Cisco Registration Sync",
                                AvayaSipDeviceSync = "Avaya SIP/Registration Device Sync",
                                AvayaDataSync = "Avaya Data Sync",
                                AS5300SwitchSync = "AS5300 Switch Sync",
                                CALTETIXSwitchSync = "CALTETIX Switch Sync",
                                StandardDirectorySync = "Standard Directory Sync",
                                WorkOrderExternalSystemSync = "Orders and Troubles External System Sync",
                                WorkOrderMetrics = "Work Order Metrics",
                                ManagePreventiveMaintenanceJobs = "Manage Preventive Maintenance Jobs",
                                SyncAccountsWithCustomerCode = "Sync Accounts with Customer Code",
                                SearchEngineReindexing = "Search Engine Reindexing",
                                StandardReports = "Standard Reports",
                                AliFileTransfer = "Ali File Transfer",
                                CallRecordAutoArchive = "Call Record Auto Archive",
                                CallRecordArchiveMigration = "Call Record Old Archive to Flat File Migration",
                                NetToolsClient = "Net Tools Client",
                                CustomReportDistribution = "Custom Report Distribution",
                                MetadataImportManager = "Metadata Import Manager",
                                CESRepairManager = "CES Repair Manager",
                                RemedyTicketManagement = "Remedy Ticket Management",
                                CleanupOldLogs = "Cleanup Old Logs",
                                LegacyToStandardRecordSync = "Legacy to Standard Record Sync",
                                CollectRawData = "Collect Raw Data",
                                ProcessRawData = "Process Raw Data";
        }

        /// <summary>
        /// Texts for call totals. Minutes and Count are single words, while the three Total_
        /// members contain a space in place of the underscore, so they match only text spelled with
        /// the space.
        /// </summary>
        public class Calls {
            public const string Minutes = "Minutes",
                                Count = "Count",
                                Total_Calls = "Total Calls",
                                Total_Minutes = "Total Minutes",
                                Total_Cost = "Total Cost";
        }

        /// <summary>
        /// Every key starts with Summary_, which separates these from the unprefixed top-level
        /// GroupByType and GroupByFieldDataType keys. IsSummary's text reads Summary_IsRequested
        /// rather than repeating its field name.
        /// </summary>
        public class Summary {
            public const string IsSummary = "Summary_IsRequested",
                                GroupByField = "Summary_GroupByField",
                                SelectAddToAggregate = "Summary_SelectAddToAggregate",
                                DynamicallyDetermineDataType = "Summary_DynamicallyDetermineDataType";
        }


        /// <summary>
        /// Holds two kinds of text: prefixed keys such as WorkOrder_PackageGUID and
        /// WorkOrder_ChangeSet, and unprefixed status words and type titles. The nested classes add
        /// view option titles, component type names and column names.
        /// </summary>
        public class WorkOrder {
            /// <summary>
            /// ComponentHash holds WorkOrder_ComponentList and Component holds WorkOrder_Component,
            /// texts distinct from the top-level ComponentList and Component, so a value stored
            /// under one is not found under the other. The four status words are all lowercase, so
            /// a match against mixed-case text depends on the comparison the calling code uses.
            /// </summary>
            public const string AutomaticBySetting = "Automatic By Setting",
                                PackageGUID = "WorkOrder_PackageGUID",
                                WorkOrderInfo = "WorkOrder_Info",
                                ComponentHash = "WorkOrder_ComponentList",
                                Component = "WorkOrder_Component",
                                DisplayOption = "Display Option",
                                //Used extensively for overriding and equating one string to another.
                                statusCompleted = "completed",
                                statusCanceled = "canceled",
                                statusPutOnHold = "put on hold",
                                statusRemovedFromHold = "removed from hold",
                                WorkOrderType = "Work Order",
                                TroubleTicketType = "Trouble Ticket",
                                FirstTimeFrame = "First_Time_Frame",
                                RelatedOrdersAndTroubles = "OrdersAndTroubles",
                                ReasonForAction = "WorkOrder_ReasonForAction",
                                ChangeSet = "WorkOrder_ChangeSet";
            /// <summary>
            /// Both values are whole phrases rather than keys, and they differ only in the object
            /// they name, so any code choosing between them has to compare the full text.
            /// </summary>
            public class ViewDisplayItems {
                public const string ShowWithPhoneNumber = "Show Items with Phone Numbers",
                                    ShowWithCircuitName = "Show Items with Circuit Names";
            }

            /// <summary>
            /// Values are mostly plural names without spaces, such as Subscribers, CiscoSets and
            /// AS5300Sets. Several differ from their field name: Subscriber holds Subscribers,
            /// CellPhone holds CellPhones, and Standard_Set_Device holds StandardSetDevice.
            /// Circuits has the same text as the top-level StateItems.Circuits key.
            /// </summary>
            public class ComponentTypes {
                public const string Subscriber = "Subscribers",
                                    SetDevices = "SetDevices",
                                    BillingAccounts = "BillingAccounts",
                                    Circuits = "Circuits",
                                    CellPhone = "CellPhones",
                                    AuthCodes = "AuthCodes",
                                    General = "General",
                                    LandRadios = "LandRadios",
                                    CiscoSet = "CiscoSets",
                                    AS5300Set = "AS5300Sets",
                                    Hardware = "Hardware",
                                    Standard_Set_Device = "StandardSetDevice",
                                    Bulk_Import_Project = "BulkImportProject";

            }
            /// <summary>
            /// colGUID holds the same text as the top-level StateItems.GUID. colDate holds Action
            /// Date with a space, while colCircuitName uses an underscore, so matching against
            /// these columns needs these exact spellings.
            /// </summary>
            public class ColumnNames {
                public const string colNumber = "Number",
                                    colCircuitName = "Circuit_Name",
                                    colGUID = "GUID",
                                    colAction = "Action",
                                    colDate = "Action Date";
            }
        }

        /// <summary>
        /// All eight keys share the LoadOnDemand_ prefix. StartRowIndex is the one whose text
        /// departs from its name: it holds LoadOnDemand_StartRecordNumber, so raw text written as
        /// StartRowIndex addresses a different entry.
        /// </summary>
        public class LoadOnDemand {
            public const string Request = "LoadOnDemand_Request",
                                RecordCount = "LoadOnDemand_RecordCount",
                                StartRowIndex = "LoadOnDemand_StartRecordNumber",  //We want to begin loading dropdowns from this record.
                                SearchString = "LoadOnDemand_SearchString", //SearchString is the text the user has typed into the async dropdown to search for.
                                DisplayKeyForSave = "LoadOnDemand_DisplayKeyForSave", //If we need to save this UDTO out as name/value for allowed values (in "masterfileselect", we have to provide the name for it)
                                DisplayKeyForDataFill = "LoadOnDemand_DisplayKeyForDataFill", //If our DataFill needs to pull a specific kind of display key (RMK for example) we can provide a special one via this statestring.
                                BlockSize = "LoadOnDemand_BlockSize", //Passed to UDTOAutoLoadDataFiller for how many records to load per request.
                                BlockSizeOverwrite = "LoadOnDemand_BlockSizeOverwrite"; //This BlockSize if present signifies to the DataFiller to treats both the start and stop records as the same, overriding it's default return of BlockSize *2
        }
        /// <summary>
        /// Unlike most nested groups, these keys carry no class prefix, so their texts sit at the
        /// same level as the top-level keys. A new top-level constant with the same text would
        /// address the same entry.
        /// </summary>
        public class MultipleActions {
            public const string ThrowErrorForAllActions = "ThrowErrorForAllActions",
                                FirstErrorIndex = "FirstErrorIndex",
                                RecordFirstOccurringException = "RecordFirstOccurringException"; //While RecordFirstOccurring Exceptions was developed to be the default option
                                                                                                 //internally we had to use ThrowErrorForAllActions from time to time. See PageBase.DoNotRecordFirstOccurredExceptions().
        }

        /// <summary>
        /// Keys carry a SearchController_ prefix, so SearchText and SearchGroup here do not collide
        /// with the top-level SearchText and SearchGroup, whose texts are the bare words.
        /// </summary>
        public class SearchController {
            public const string SearchText = "SearchController_SearchText",
                                SearchGroup = "SearchController_SearchGroup",
                                UseSearchOnDemand = "SearchController_UseSearchOnDemand",
                                SearchOnDemandGuidField = "SearchController_SearchOnDemandGuidField";
        }

        /// <summary>
        /// Only Query, Results, CategoryKey and TestQuery carry the dotted GlobalSearch. prefix.
        /// ResultStartIndex, the two search-token keys, SolrRecords, SolrDeltaImportRecordGuid,
        /// IsAutoFuzzySearched and ThrowErrors are bare words that share a space with the other
        /// unprefixed keys.
        /// </summary>
        public class GlobalSearch {
            public const string Query = "GlobalSearch.Query",
                                Results = "GlobalSearch.Results",
                                CategoryKey = "GlobalSearch.CategoryKey",
                                ResultStartIndex = "ResultStartIndex",
                                IsAutoFuzzySearched = "IsAutoFuzzySearched",
                                PreviousSearchToken = "PreviousSearchToken",
                                CurrentSearchToken = "CurrentSearchToken",
                                SolrRecords = "SolrRecords",
                                SolrDeltaImportRecordGuid = "SolrDeltaImportRecordGuid",
                                TestQuery = "GlobalSearch.TestQuery",
                                ThrowErrors = "ThrowErrors";
        }

        /// <summary>
        /// Each key joins DistributedEvent and the member name with a dot, the same style
        /// GlobalSearch uses for its prefixed keys, and the prefix is written into every literal
        /// rather than held in a constant.
        /// </summary>
        public class DistributedEvent {
            public const string EventList = "DistributedEvent.EventList", 
                                ReturnType = "DistributedEvent.ReturnType",
                                NotifyException = "DistributedEvent.NotifyException",
                                ExceptionNotificationTag = "DistributedEvent.ExceptionNotificationTag";
        }

        /// <summary>
        /// Builds every public key from the private prefix SiteTree_, and the concatenation of two
        /// constants is done at compile time, so SiteGuidFieldName becomes
        /// SiteTree_RelatedSiteGuidField and IsLimitedBySite becomes SiteTree_IsLimitedBySite.
        /// </summary>
        public class SiteTree {
            /// <summary>
            /// Private, so only this class can use the prefix. Changing its text renames all four
            /// public keys at once.
            /// </summary>
            private const string mc_className = "SiteTree_";
            /// <summary>
            /// RecordGuidFieldName resolves to SiteTree_RelatedField. SwitchList, OrganizationTree
            /// and WorkCenterList use the same RelatedField suffix, and only the prefix keeps the
            /// four apart.
            /// </summary>
            public const string SiteDataset = mc_className + "Dataset",
                                SiteGuidFieldName = mc_className + "RelatedSiteGuidField",
                                RecordGuidFieldName = mc_className + "RelatedField",
                                IsLimitedBySite = mc_className + "IsLimitedBySite";
        }

        /// <summary>
        /// Writes its prefix into each literal instead of joining a private constant, so renaming
        /// means editing all three texts one by one. RecordGuidFieldName holds
        /// SwitchList_RelatedField.
        /// </summary>
        public class SwitchList {
            public const string SwitchDataset = "SwitchList_Dataset",
                                SwitchGuidFieldName = "SwitchList_RelatedSwitchGuidField",
                                RecordGuidFieldName = "SwitchList_RelatedField";
        }

        /// <summary>
        /// The dataset and the two field keys carry the OrganizationTree_ prefix. SetAsChild and
        /// SetAsRoot are bare texts equal to their field names.
        /// </summary>
        public class OrganizationTree {
            public const string OrganizationDataset = "OrganizationTree_Dataset",
                                OrganizationGuidFieldName = "OrganizationTree_RelatedOrganizationGuidField",
                                RecordGuidFieldName = "OrganizationTree_RelatedField",
                                SetAsChild = "SetAsChild",
                                SetAsRoot = "SetAsRoot";
        }

        /// <summary>
        /// Keys share the OrganizationManager_ prefix. The nested LoadType enum lists the three
        /// placement choices as typed values rather than strings.
        /// </summary>
        public class OrganizationManager {
            public const string LevelNames = "OrganizationManager_LevelNames",
                                ActiveOrgGuid = "OrganizationManager_ActiveOrgGuid",
                                SelectedOrgGuid = "OrganizationManager_SelectedOrgGuid",
                                LoadOption = "OrganizationManager_LoadOption", //See Cairs.UI.Controls.OrgManager
                                                                               //to determine if you want to add your load
                                                                               //directly after root, just after the selected root
                                                                               //or as a child of the selected root.
                                ExportDirectory = "OrganizationManager_ExportDirectory";
            /// <summary>
            /// Members take their numbers from their order: Root is 0, Child is 1 and Peer is 2.
            /// Root is also the default value of the type, so inserting or reordering members
            /// changes the number of any value kept or passed as an integer.
            /// </summary>
            public enum LoadType
            {
                Root,
                Child,
                Peer
            }
        }

        /// <summary>
        /// Follows the same three-key layout as SwitchList with its own literal prefix. Only that
        /// prefix keeps RecordGuidFieldName, WorkCenterList_RelatedField, apart from the matching
        /// keys of the other list and tree classes.
        /// </summary>
        public class WorkCenterList
        {
            public const string WorkCenterDataset = "WorkCenterList_Dataset",
                                WorkCenterGuidFieldName = "WorkCenterList_RelatedSwitchGuidField",
                                RecordGuidFieldName = "WorkCenterList_RelatedField";
        }

        /// <summary>
        /// Keys share the FileAttachment_ prefix, which keeps FileBytes here apart from
        /// SwitchDataSync.FileBytes, whose text is the bare word FileBytes. OriginalFileSize and
        /// CompressedFileSize are separate keys, so both sizes can be held side by side.
        /// </summary>
        public class FileAttachment {
            public const string FileBytes = "FileAttachment_FileBytes",
                                FileName = "FileAttachment_FileName",
                                OriginalFileSize = "FileAttachment_OriginalFileSize",
                                CompressedFileSize = "FileAttachment_CompressedFileSize",
                                ExternalPath = "FileAttachment_ExternalPath";
        }

        /// <summary>
        /// Every key is ClassName plus a suffix, so GUID here is BilledAssignment_GUID, distinct
        /// from the top-level GUID key, and ParentGUID is BilledAssignment_ParentGUID.
        /// DictCallNumbers resolves to BilledAssignment_ListOfCallNumbers, a suffix that differs
        /// from the field name.
        /// </summary>
        public class BilledAssignment
        {
            /// <summary>
            /// Private, so outside code sees only the finished keys. BilledAssignment2 declares its
            /// own ClassName with different text, and the two never collide.
            /// </summary>
            private const string ClassName = "BilledAssignment_";
            public const string AssociationTableName = ClassName + "AssociationTableName",
                                GuidCollection = ClassName + "GuidCollection",
                                ItemType = ClassName + "ItemType",
                                Items = ClassName + "Items",
                                GUID = ClassName + "GUID",
                                ParentGUID = ClassName + "ParentGUID",
                                DictCallNumbers = ClassName + "ListOfCallNumbers",
                                NumbersToLoadHashSet = ClassName + "NumbersToLoadHashSet",
                                UseNewDropdown = ClassName + "UseNewDropdown";
        }

        /// <summary>
        /// The three Last keys carry a prefix, and two of their texts shorten the field names:
        /// LastLoginDate holds LoginInformation_LastDate and LastLoginUserName holds
        /// LoginInformation_LastUserName. LogIn and LogOut are spaced phrases without a prefix.
        /// </summary>
        public class LoginInformation {
            public const string LastLocation = "LoginInformation_LastLocation",
                                LastLoginDate = "LoginInformation_LastDate",
                                LastLoginUserName = "LoginInformation_LastUserName",
                                LogIn = "Log In",
                                LogOut = "Log Out";
        }

        /// <summary>
        /// Keys are built as BillExecution_ plus a suffix, giving BillExecution_PDFFileName for
        /// PDFFileName and BillExecution_PDFBytes for PDFBytes.
        /// </summary>
        public class BillExecution {
            private const string ClassName = "BillExecution_";
            public const string ReturnCurrentBalanceOnly = ClassName + "ReturnCurrentBalanceOnly",
                                PDFFileName = ClassName + "PDFFileName",
                                PDFBytes = ClassName + "PDFBytes";
        }

        /// <summary>
        /// Same prefix pattern as BillExecution: ReportTemplateGuid resolves to
        /// Report_ReportTemplateGuid.
        /// </summary>
        public class Report
        {
            private const string ClassName = "Report_";
            public const string ReportTemplateGuid = ClassName + "ReportTemplateGuid",
                                PreviewMode = ClassName + "PreviewMode",
                                SystemTypeSearchGroup = ClassName + "SystemTypeSearchGroup";
        }
        /// <summary>
        /// SaveName is the one key whose text departs from its name: it holds SavedSearch_SaveAs.
        /// The others repeat their field name after the SavedSearch_ prefix.
        /// </summary>
        public class SavedSearch
        {
            public const string Load = "SavedSearch_Load",
                                MyRecent = "SavedSearch_MyRecent",
                                AllRecent = "SavedSearch_AllRecent",
                                MySaved = "SavedSearch_MySaved",
                                AllSaved = "SavedSearch_AllSaved",
                                SaveName = "SavedSearch_SaveAs",
                                NotManaged = "SavedSearch_NotManaged";
        }

        /// <summary>
        /// A single prefixed key, UserViewSettings_Supported, kept in its own class.
        /// </summary>
        public class UserViewSettings
        {
            public const string Supported = "UserViewSettings_Supported";
        }
        /// <summary>
        /// AutoBySettingShort holds the single word Auto, a shorter text than
        /// WorkOrder.AutomaticBySetting, which holds Automatic By Setting.
        /// </summary>
        public class AuthCode {
            public const string AutoBySettingShort = "Auto";
        }

        /// <summary>
        /// Most keys carry ImportExternalData. with a dot, but RestrictedActionClassName is a bare
        /// word. DataSet here differs from the top-level DataSet key, whose text has no prefix.
        /// </summary>
        public class ImportExternalData {
            public const string IsCaller = "ImportExternalData.IsCaller",
                                DependencyFilter = "ImportExternalData.DependencyFilter",
                                RestrictedActionClassName = "RestrictedActionClassName",
                                ActionType = "ImportExternalData.ActionType",
                                DependencyQueryField = "ImportExternalData.DependencyQueryField",
                                DependencyQuery = "ImportExternalData.DependencyQuery",
                                DataSet = "ImportExternalData.DataSet",
                                CallerIsAssociationScreen = "ImportExternalData.CallerIsAssociationScreen",
                                CallerIsImportScreen = "ImportExternalData.CallerIsImportScreen";
            /// <summary>
            /// Members are numbered 0 and 1 in declaration order, and NumberCircuitDevice is the
            /// default value of the type. The trailing semicolon after the enum body is allowed in
            /// C# and has no effect.
            /// </summary>
            public enum Connectivity { NumberCircuitDevice, CircuitSite };

            /// <summary>
            /// Field is 0, Count is 1 and Serializable is 2 by order, and Field is the value an
            /// unassigned variable of this type holds.
            /// </summary>
            public enum DependencyCountTable { Field, Count, Serializable }

            /// <summary>
            /// These keys extend the parent's dotted prefix by one more level, so RecordGUID
            /// resolves to ImportExternalData.Log.RecordGUID.
            /// </summary>
            public class Log {
                public const string ImportLogMainTable = "ImportExternalData.Log.ImportLogMainTable",
                                    RecordGUID = "ImportExternalData.Log.RecordGUID";
            }
        }

        /// <summary>
        /// Only the first five keys use ClassName, whose text ends in a dot. FileBytes, FileData,
        /// ReportName and SingleSwitchGuidToSync are plain literals without it, and
        /// SingleSwitchGuidToSync holds SwitchGuidToSync.
        /// </summary>
        public class SwitchDataSync {
            private const string ClassName = "SwitchDataSync.";
            /// <summary>
            /// SyncLogGuid here becomes SwitchDataSync.SyncLogGuid, a different text from the
            /// top-level StateItems.SyncLogGuid, which holds IsSwitchSyncRequest.
            /// </summary>
            public const string AutoUpdate = ClassName + "AutoUpdate",
                                SyncDetails = ClassName + "SyncDetails",
                                SyncLogGuid = ClassName + "SyncLogGuid",
                                SyncProjectGuid = ClassName + "SyncProjectGuid",
                                RecordsToSync = ClassName + "RecordsToSync",
                                FileBytes = "FileBytes",
                                FileData = "FileData",
                                ReportName = "ReportName",
                                SingleSwitchGuidToSync = "SwitchGuidToSync";
        }

        /// <summary>
        /// A single dotted key, SwitchAPICache.LoadFromCache, in its own class.
        /// </summary>
        public class SwitchAPICache {
            public const string LoadFromCache = "SwitchAPICache.LoadFromCache";
        }

        /// <summary>
        /// Every key is CrossConnect_ plus a suffix. The three ImportDataExists keys are separate
        /// texts for raw, processed and path data, so each can be set on its own.
        /// </summary>
        public class CrossConnect {
            private const string ClassName = "CrossConnect_";
            public const string NextBuildingGUID = ClassName + "NextBuildingGUID",
                                NextTerminalGUID = ClassName + "NextTerminalGUID",
                                RawImportDataExists = ClassName + "RawImportDataExists",
                                ProcessedImportDataExists = ClassName + "ProcessedImportDataExists",
                                PathImportDataExists = ClassName + "PathImportDataExists";
        }

        /// <summary>
        /// All nine keys take the RecordLocking_ prefix. MAC_Address holds
        /// RecordLocking_MacAddress, and ComputerName holds RecordLocking_ComputerName, which keeps
        /// it apart from the top-level ComputerName key.
        /// </summary>
        public class RecordLocking {
            private const string ClassName = "RecordLocking_";
            public const string IsLockedByAnotherUser = ClassName + "IsLockedByAnotherUser",
                                LockingUserGuid = ClassName + "LockingUserGuid",
                                LockingUserInfo = ClassName + "LockingUserInfo",
                                LockDuration = ClassName + "LockDuration",
                                LockError = ClassName + "LockError",
                                DontLockRecord = ClassName + "DontLockRecord",
                                MAC_Address = ClassName + "MacAddress",
                                ComputerName = ClassName + "ComputerName",
                                UseRecordLocking = ClassName + "UseRecordLocking";

        }

        /// <summary>
        /// Two keys with a Billing_ prefix at this level. The nested SP and FieldNames classes hold
        /// a further unprefixed key and the charge texts.
        /// </summary>
        public class Billing {
            public const string FiscalYearStartDate = "Billing_FiscalYearStartDate",
                                CyclePlan = "Billing_CyclePlan";

            /// <summary>
            /// Holds only the nested NumbersWithoutCalls class, reached as
            /// Billing.SP.NumbersWithoutCalls.IncludeNeverCalledNumbers.
            /// </summary>
            public class SP {
                public class NumbersWithoutCalls {
                    /// <summary>
                    /// Text equals the field name with no prefix, so it shares a space with the
                    /// other unprefixed keys.
                    /// </summary>
                    public const string IncludeNeverCalledNumbers = "IncludeNeverCalledNumbers";
                }
            }

            /// <summary>
            /// Values are readable phrases for the charge kinds: Non-Reimbursable, Reimbursable,
            /// Mission Funded and combined. Many come twice, as plain text and as a Bracket form
            /// that wraps the same text in square brackets, so changing one of a pair without the
            /// other breaks their match.
            /// </summary>
            public class FieldNames {
                //For use with Account Statement Format 1
                //The Mission Funded portion does not currently have a format, hence it does not need the bracketd string.
                //NonReimbursable
                public const string  NonReimbursableOneTimeCharge="Non-Reimbursable One-Time Charge"
                    ,NonReimbursableRecurringCharge="Non-Reimbursable Recurring Charge"
                    ,NonReimbursableCallCharge="Non-Reimbursable Call Charge"
                    ,NonReimbursableCharges= "Non-Reimbursable Charges";

                //Reimbursable
                public const string ReimbursableOneTimeCharge = "Reimbursable One-Time Charge"
                    , ReimbursableRecurringCharge = "Reimbursable Recurring Charge"
                    , ReimbursableCallCharge = "Reimbursable Call Charge"
                    , ReimbursableCharges = "Reimbursable Charges";

                //MissionFunded
                public const string MissionFundedOneTimeCharge = "Mission Funded One-Time Charge"
                    , MissionFundedRecurringCharge = "Mission Funded Recurring Charge"
                    , MissionFundedCallCharge = "Mission Funded Call Charge"
                    , MissionFundedCharges = "Mission Funded Charges";

                //Combined
                public const string OneTimeCharge = "One-Time Charge"
                    , RecurringCharge = "Recurring Charge"
                    , CallCharge = "Call Charge"
                    , Charges = "Charges";

                //NonReimbursable heading needs brackets Key format
                public const string NonReimbursableOneTimeChargeBracket = "[Non-Reimbursable One-Time Charge]"
                    , NonReimbursableRecurringChargeBracket = "[Non-Reimbursable Recurring Charge]"
                    , NonReimbursableCallChargeBracket = "[Non-Reimbursable Call Charge]"
                    //Reimbursable heading needs brackets Key format
                    , ReimbursableOneTimeChargeBracket = "[Reimbursable One-Time Charge]"
                    , ReimbursableRecurringChargeBracket = "[Reimbursable Recurring Charge]"
                    , ReimbursableCallChargeBracket = "[Reimbursable Call Charge]"
                    //MissionFunded heading needs brackets Key format
                    , MissionFundedOneTimeChargeBracket = "[Mission Funded One-Time Charge]"
                    , MissionFundedRecurringChargeBracket = "[Mission Funded Recurring Charge]"
                    , MissionFundedCallChargeBracket = "[Mission Funded Call Charge]"
                    //Combined needs brackets Key format
                    , OneTimeChargeBracket = "[One-Time Charge]"
                    , RecurringChargeBracket = "[Recurring Charge]"
                    , CallChargeBracket = "[Call Charge]";

                //MissionFunded Charge Summary for title of report header 
                public const string MissionFundedChargeSummary = "Mission Funded Charge Summary" //This is the title heading
                    , MissionFundedOneTimeCharges = "Mission Funded One-Time Charges" //This title first column
                    , MissionFundedRecurringCharges = "Mission Funded Recurring Charges"
                    , MissionFundedCallCharges = "Mission Funded Call Charges"
                    , TOTALMISSIONFUNDED = "TOTAL MISSION FUNDED";

                //Old Account Statement Format 2 combining reimbursable and non-reimbursable
                public const string ChargeSummary = "Charge Summary"
                    , PreviousBalance = "Previous Balance"
                    , OneTimeCharges = "One-Time Charges"
                    , RecurringCharges = "Recurring Charges"
                    , ImportedCharges = "Imported Charges"
                    , TOTAL = "TOTAL";

                //For New Account Statement Format 3
                //For use with Reimbursable Charge Summary Sub-Report
                public const string ReimbursableChargeSummary = "Reimbursable Charge Summary";
                /// <summary>
                /// From here on each constant has its own declaration instead of a comma list. The
                /// result is the same public const string.
                /// </summary>
                public const string ReimbursablePreviousBalance = "Reimbursable Previous Balance";
                public const string TotalPayments = "Total Payments";
                public const string BalanceAfterPayments = "Balance After Payments";
                /// <summary>
                /// ReimbursableOneTimeCharges, plural and hyphenated, is a different text from
                /// ReimbursableOneTimeCharge in the first group and from
                /// TotalReimbursableOneTimeCharges further down.
                /// </summary>
                public const string ReimbursableOneTimeCharges = "Reimbursable One-Time Charges";
                public const string ReimbursableRecurringCharges = "Reimbursable Recurring Charges";
                public const string ReimbursableCallCharges = "Reimbursable Call Charges";
                public const string CurrentBillChargeTotal = "Current Bill Charge Total";
                public const string TotalAdjustments = "Total Adjustments";
                /// <summary>
                /// Upper-case text without a hyphen. TOTALNONREIMBURSABLE below keeps the hyphen,
                /// so the two are not built by one rule.
                /// </summary>
                public const string TOTALREIMBURSABLE = "TOTAL REIMBURSABLE";
                /// <summary>
                /// Charge, NonReimbursableCharge, ReimbursableCharge and MissionFundedCharge are
                /// the plain texts whose bracketed forms follow a few lines down.
                /// </summary>
                public const string Charge = "Charge";
                public const string NonReimbursableCharge = "Non-Reimbursable Charge";
                public const string ReimbursableCharge = "Reimbursable Charge";
                public const string MissionFundedCharge = "Mission Funded Charge";
                public const string NonReimbursableStatementBalance = "Non-Reimbursable Statement Balance";
                public const string ReimbursableStatementBalance = "Reimbursable Statement Balance";
                public const string MissionFundedStatementBalance = "Mission Funded Statement Balance";
                public const string StatementBalance = "Statement Balance";
                /// <summary>
                /// NonReimbursableChargeBracket through ChargeBracket wrap the four charge texts
                /// declared just above in square brackets, in the same order.
                /// </summary>
                public const string NonReimbursableChargeBracket="[Non-Reimbursable Charge]";
                public const string ReimbursableChargeBracket="[Reimbursable Charge]";
                public const string MissionFundedChargeBracket="[Mission Funded Charge]";
                public const string ChargeBracket="[Charge]";

                //For NonReimbursable Charge Summary column splits
                public const string NonReimbursableChargeSummary = "Non-Reimbursable Charge Summary"; //used for header title
                /// <summary>
                /// Like ReimbursableOneTimeCharges, these plural texts use the hyphenated One-Time
                /// spelling.
                /// </summary>
                public const string NonReimbursableOneTimeCharges = "Non-Reimbursable One-Time Charges";
                public const string NonReimbursableRecurringCharges = "Non-Reimbursable Recurring Charges";
                public const string NonReimbursableCallCharges = "Non-Reimbursable Call Charges";
                public const string TOTALNONREIMBURSABLE = "TOTAL NON-REIMBURSABLE";
                /// <summary>
                /// Uses One Time without a hyphen, while NonReimbursableOneTimeCharges above uses
                /// One-Time, so the two spellings are not interchangeable in text matching.
                /// </summary>
                public const string TotalNonReimbursableOneTimeCharges = "Total Non-Reimbursable One Time Charges";
                public const string TotalNonReimbursableRecurringCharges = "Total Non-Reimbursable Recurring Charges";
                public const string TotalNonReimbursableCallCharges = "Total Non-Reimbursable Call Charges";
                public const string TotalReimbursableOneTimeCharges = "Total Reimbursable One Time Charges";
                public const string TotalReimbursableRecurringCharges = "Total Reimbursable Recurring Charges";
                public const string TotalReimbursableCallCharges = "Total Reimbursable Call Charges";
                public const string TotalMissionFundedOneTimeCharges = "Total Mission Funded One Time Charges";
                public const string TotalMissionFundedRecurringCharges = "Total Mission Funded Recurring Charges";
                public const string TotalMissionFundedCallCharges = "Total Mission Funded Call Charges";
                /// <summary>
                /// The combined totals drop the charge-kind word, giving Total One Time Charges and
                /// its recurring and call counterparts.
                /// </summary>
                public const string TotalOneTimeCharges = "Total One Time Charges";
                public const string TotalRecurringCharges = "Total Recurring Charges";
                public const string TotalCallCharges = "Total Call Charges";
                /// <summary>
                /// Each Bracket constant from here down wraps exactly the text of the matching
                /// Total constant above in square brackets. This one pairs with
                /// TotalNonReimbursableOneTimeCharges, and the mission funded ones at the end pair
                /// with the three TotalMissionFunded texts.
                /// </summary>
                public const string TotalNonReimbursableOneTimeChargesBracket = "[Total Non-Reimbursable One Time Charges]";
                public const string TotalNonReimbursableRecurringChargesBracket = "[Total Non-Reimbursable Recurring Charges]";
                public const string TotalNonReimbursableCallChargesBracket = "[Total Non-Reimbursable Call Charges]";
                public const string TotalReimbursableOneTimeChargesBracket = "[Total Reimbursable One Time Charges]";
                public const string TotalReimbursableRecurringChargesBracket = "[Total Reimbursable Recurring Charges]";
                public const string TotalReimbursableCallChargesBracket = "[Total Reimbursable Call Charges]";
                public const string TotalOneTimeChargesBracket = "[Total One Time Charges]";
                public const string TotalRecurringChargesBracket = "[Total Recurring Charges]";
                public const string TotalCallChargesBracket = "[Total Call Charges]";
                public const string TotalMissionFundedOneTimeChargesBracket = "[Total Mission Funded One Time Charges]";
                public const string TotalMissionFundedRecurringChargesBracket = "[Total Mission Funded Recurring Charges]";
                public const string TotalMissionFundedCallChargesBracket = "[Total Mission Funded Call Charges]";

                //For account Statement format 5
                public const string Payment = "Payment";
                /// <summary>
                /// Payment and Funding stand alone, with no bracket form.
                /// </summary>
                public const string Funding = "Funding";
            }

        }

        /// <summary>
        /// Only LastGeneratedDataTable uses the private Template911_ prefix; the other members are
        /// bare texts. Default_Mapping, Custom_Mapping_Table and Custom_Mapping_Field have the same
        /// text as the members of the same name in Template411, so those values alone cannot tell
        /// the two classes apart.
        /// </summary>
        public class Template911 {
            /// <summary>
            /// Used by one member only, giving Template911_LastGeneratedDataTable.
            /// </summary>
            private const string mc_ClassName = "Template911_";
            public const string Interface_911_Mapping_Table = "Interface_911_Mapping_Table",
                                 NENA_Field = "NENA_Field",
                                 NENA_Size = "NENA_Size",
                                 CSV_Field = "CSV_Field",
                                 Default_Mapping = "Default_Mapping",
                                 Custom_Mapping_Table = "Custom_Mapping_Table",
                                 Custom_Mapping_Field = "Custom_Mapping_Field",
                                 Cisco_Custom_Mapping_Source = "Cisco_Custom_Mapping_Source",
                                 Cisco_Custom_Mapping_Field = "Cisco_Custom_Mapping_Field",
                                 AS5300_Custom_Mapping_Source = "AS5300_Custom_Mapping_Source",
                                 AS5300_Custom_Mapping_Field = "AS5300_Custom_Mapping_Field",
                                 CALTETIX_Custom_Mapping_Source = "CALTETIX_Custom_Mapping_Source",
                                 CALTETIX_Custom_Mapping_Field = "CALTETIX_Custom_Mapping_Field",
                                 Cisco_911 = "Cisco_911",
                                 AS5300_911 = "AS5300_911",
                                 CALTETIX_911 = "CALTETIX_911",
                                 Custom_Value = "Custom_Value",
                                 Interface_911_Custom_Table = "Interface_911_Custom_Table",
                                 LastGeneratedDataTable = mc_ClassName + "LastGeneratedDataTable";
        }

        /// <summary>
        /// Sort_Index holds Custom_Sort_Index, a text that differs from its name. The other members
        /// equal their field names.
        /// </summary>
        public class Template411 {
            public const string Interface_411_Mapping_Table = "Interface_411_Mapping_Table",
                                Default_Mapping = "Default_Mapping",
                                Custom_Mapping_Table = "Custom_Mapping_Table",
                                Custom_Mapping_Field = "Custom_Mapping_Field",
                                Interface_411_Custom_Table = "Interface_411_Custom_Table",
                                Sort_Index = "Custom_Sort_Index";
        }

        public class Customization {
            /// <summary>
            /// Private prefix joined to the one key below, giving
            /// Customization_RenameFieldEveryWhere.
            /// </summary>
            private const string ClassName = "Customization_";
            public const string RenameFieldEveryWhere = ClassName + "RenameFieldEveryWhere";
        }

        /// <summary>
        /// FixErrors, ReportOnFixedErrors and Changes are built from mc_ClassName. Utility is the
        /// bare word Utility without that prefix.
        /// </summary>
        public class DBUtility {
            private const string mc_ClassName = "DBUtility_";
            public const string FixErrors = mc_ClassName + "FixErrors",
                                ReportOnFixedErrors = mc_ClassName + "ReportOnFixedErrors",
                                Changes = mc_ClassName + "Changes", Utility = "Utility";
        }

        /// <summary>
        /// LogFailureNotification resolves to Admin_LogFailureNotification through the private
        /// prefix.
        /// </summary>
        public class Admin {
            private const string mc_ClassName = "Admin_";
            public const string LogFailureNotification = mc_ClassName + "LogFailureNotification";
        }

        /// <summary>
        /// Holds only the nested Privileges class, reached as Cache.Privileges.
        /// </summary>
        public class Cache {
            public class Privileges {
                /// <summary>
                /// SESSIONKEY has the same text as the top-level UserPrivs, so both constants
                /// address one entry, and editing one without the other separates them.
                /// COREUSERSESSION and CUtilSession are unprefixed texts.
                /// </summary>
                public const string SESSIONKEY = "PrivilegeSessionKey",
                                    COREUSERSESSION = "CoreUserSession",
                                    CUtilSession = "CUtilSession";
            }
        }

        public class Security {
            /// <summary>
            /// Security_Logout is a different text from LoginInformation.LogOut, which holds Log
            /// Out.
            /// </summary>
            public const string Logout = "Security_Logout";
        }

        /// <summary>
        /// Each key is CairsAPI_ plus a suffix, so JsonData here becomes CairsAPI_JsonData, apart
        /// from the top-level JsonData key.
        /// </summary>
        public class CairsAPI {
            private const string ClassName = "CairsAPI_";
            public const string JsonData = ClassName + "JsonData",
                                ClientVersion = ClassName + "ClientVersion",
                                UserCertificate = ClassName + "UserCertificate";
        }

        public class BasicDisplay {
            private const string mc_ClassName = "BasicDisplay_";
            /// <summary>
            /// UseBasicDisplay resolves to BasicDisplay_IsRequested and BasicDisplayKey to
            /// BasicDisplay_Key, so neither text repeats its field name.
            /// </summary>
            public const string UseBasicDisplay = mc_ClassName + "IsRequested",
                                 BasicDisplayKey = mc_ClassName + "Key";
        }

        /// <summary>
        /// Every key is CustomReport_ plus a suffix. JSONData here becomes CustomReport_JSONData,
        /// which differs from CairsAPI.JsonData and the top-level JsonData in both prefix and
        /// letter case.
        /// </summary>
        public class CustomReport {
            private const string mc_className = "CustomReport_";
            public const string JSONData = mc_className + "JSONData",
                                ReportKey = mc_className + "ReportKey",
                                // Named by 001 FrmStandardSetMenu (the list the removal request runs against).
                                ListKey = mc_className + "ListKey",
                                RecordAssociation = mc_className + "RecordAssociation",
                                RecordTemplate = mc_className + "RecordTemplate",
                                ExternalIntegrationModel = mc_className + "ExternalIntegrationModel",
                                ExternalIntegrationRecordTableName = mc_className + "ExternalIntegrationRecordTableName",
                                DetailQuery = mc_className + "DetailQuery",
                                TotalQuery = mc_className + "TotalQuery";
        }

        /// <summary>
        /// SetDevice holds Set Device with a space, unlike WorkOrder.ComponentTypes.SetDevices,
        /// whose text is SetDevices.
        /// </summary>
        public class PhoneComponentType {
            public const string AS5300 = "AS5300",
                                Cisco = "Cisco", 
                                SetDevice = "Set Device";
        }

        /// <summary>
        /// Every value is a word or phrase wrapped in parentheses, so each one differs from the
        /// bare words None, Space, Tab and the like that could appear as ordinary text.
        /// </summary>
        public class DynamicElementValues
        {
            public const string None = "(None)",
                                CurrentDateandTime = "(Current Date and Time)",
                                Space = "(Space)",
                                Tab = "(Tab)",
                                NewLine = "(New Line)",
                                LineFeedOnly = "(Line Feed Only)";
        }

        /// <summary>
        /// Values are full titles. SubscriberWorkOrderStatus includes the parenthesised text (Open,
        /// close, etc) as part of its value, so a text match must include it exactly.
        /// </summary>
        public class EmailTemplates {
            public const string NewWorkOrderEmailNotification = "New Work Order Email Notification to User",
                                WorkCenterNotification = "Work Center Notification To Users",
                                SubscriberWorkOrderStatus = "Subscriber Work Order Status Update (Open, close, etc)",
                                WorkOrderisAssigned = "Work Order is Assigned to a user",
                                ApprovedWorkOrder = "Approved Work Order Email to User",
                                RejectedWorkOrder = "Rejected Work Order Email to User",
                                CancelledWorkOrder = "Cancelled Work Order Email to User",
                                PendingRequestsForTcos = "Pending Requests email for TCOs",
                                NewPortalUserAuthorized = "New Portal User Authorized Email";
        }

        /// <summary>
        /// Two phrases with spaces, each equal to its field name split into words.
        /// </summary>
        public class CustomerCodeNoticeType
        {
            public const string FundingRequest = "Funding Request",
                                BillNotification = "Bill Notification";
        }

        /// <summary>
        /// FiscalYear here holds Fiscal Year with a space, unlike the top-level FiscalYear key,
        /// whose text has none. FV50 and FB60 hold the same text as their field names.
        /// </summary>
        public class DynamicBilling
        {
            public const string FV50 = "FV50",
                                Invoice = "Invoice",
                                FB60 = "FB60",
                                RateSummary = "Rate Summary",
                                BillingSummary = "Billing Summary",
                                ReportConfiguration = "Report Configuration",
                                FiscalYear = "Fiscal Year",
                                BillingPeriod = "Billing Period",
                                BillingRun = "Billing Run",
                                BilledInvoice = "Billed Invoice",
                                InvoiceCurrency = "Invoice Currency",
                                Vendor = "Vendor";
        }

        public class VendorInvoiceImportFile
        {
            /// <summary>
            /// FileExists carries no prefix even though it sits in its own class, so its text
            /// equals a bare word.
            /// </summary>
            public const string FileExists = "FileExists";
        }

        /// <summary>
        /// All thirteen keys take the private Metadata_ prefix. The six Translate keys split into a
        /// table, a parent field and its search value, a child field and its search value, and a
        /// return value.
        /// </summary>
        public class Metadata
        {
            private const string mc_prefix = "Metadata_";
            public const string DataCaption = mc_prefix + "DataCaption",
                                CustomControlKey = mc_prefix + "CustomControlKey",
                                DataFillSyncKey = mc_prefix + "DataFillSyncKey",
                                RuleSet = mc_prefix + "RuleSet",
                                TranslateTable = mc_prefix + "TranslateTable",
                                TranslateParentField = mc_prefix + "TranslateParentField",
                                TranslateParentSearchValue = mc_prefix + "TranslateParentSearchValue",
                                TranslateChildField = mc_prefix + "TranslateChildField",
                                TranslateChildSearchValue = mc_prefix + "TranslateChildSearchValue",
                                TranslateReturnValue = mc_prefix + "TranslateReturnValue",
                                LoadPendingChangeSet = mc_prefix + "LoadPendingChangeSet",
                                PendingChangeSet = mc_prefix + "PendingChangeSet",
                                PendingRunSettings = mc_prefix + "PendingRunSettings";

            /// <summary>
            /// These values carry no Metadata_ prefix, unlike the keys of the outer class, and each
            /// equals its field name.
            /// </summary>
            public class CustomControlKeys
            {
                public const string LoadOptionSet = "LoadOptionSet",
                                    CiscoSpeedDial = "CiscoSpeedDial",
                                    CiscoSpeedDialBLF = "CiscoSpeedDialBLF",
                                    CiscoIntercom = "CiscoIntercom",
                                    CiscoBlfDirectedCallPark = "CiscoBlfDirectedCallPark";
            }
        }

        public class CustomReportDelivery
        {
            /// <summary>
            /// Two unprefixed texts equal to their field names.
            /// </summary>
            public const string BillingRunCustomerCodeDelivery = "BillingRunCustomerCodeDelivery",
                                ActiveUserDelivery = "ActiveUserDelivery";
        }

        public class StandardSet
        {
            /// <summary>
            /// AutomaticByNumberPlan and AutomaticNextAvailable are parenthesised like
            /// DynamicElementValues, and their texts differ from the field names. RecordGuid is a
            /// bare key.
            /// </summary>
            public const string RecordGuid = "RecordGuid",
                                AutomaticByNumberPlan = "(Automatic by Number Plan)",
                                AutomaticNextAvailable = "(Next Available Number)";
        }

        /// <summary>
        /// Contains only the EncryptedType enum and no string constants.
        /// </summary>
        public class EncryptedPassword
        {
            /// <summary>
            /// Switch is 0, Remedy is 1 and Passthrough_Device is 2 by order, and Switch is the
            /// default value of the type.
            /// </summary>
            public enum EncryptedType { Switch, Remedy, Passthrough_Device };
        }

        public class ErrorMsgs
        {
            /// <summary>
            /// Holds a message sentence rather than a key. The top-level
            /// CouldNotLocateACommercialNumberPlan and CurrentUserIsNotAuthorized are further
            /// message texts kept outside this class.
            /// </summary>
            public const string StandardDeviceNoSwitchSupport = "Standard Set Device currently does not currently support switch type";
        }

        public class SysSettings
        {
            /// <summary>
            /// SettingName and SettingCategory equal their field names, while the top-level
            /// SystemSetting key holds Setting_Name, a different text.
            /// </summary>
            public const string SettingName = "SettingName",
                                SettingCategory = "SettingCategory";
        }

        public class RollbackManagement
        {
            private const string mc_ClassName = "RollbackManagement_";
            /// <summary>
            /// Both keys are RollbackManagement_ plus a suffix, so TotalSuccess and TotalFailed
            /// stay apart from any unprefixed Success or Failed texts.
            /// </summary>
            public const string TotalSuccess = mc_ClassName + "TotalSuccess",
                                TotalFailed = mc_ClassName + "TotalFailed";
        }
        
        /// <summary>
        /// Its private ClassName, BilledAssignment2_, is separate from BilledAssignment's, so
        /// IncludeAllChargeTypes cannot share text with any BilledAssignment key.
        /// </summary>
        public class BilledAssignment2
        {
            private const string ClassName = "BilledAssignment2_";
            public const string IncludeAllChargeTypes = ClassName + "IncludeAllChargeTypes";                               
        }
         
        /// <summary>
        /// Members are numbered 0 to 2 by order, and Show_Shutdown_Dialog is the default value.
        /// ToString on a value returns the underscored member name, so renaming a member changes
        /// that text.
        /// </summary>
        public enum UserSetting {
            Show_Shutdown_Dialog,
            Show_Locked_Record_Message,
            Show_Billing_Report_Elements_Warning
        }
    }
}
