/*
 * Holds the name of the SetManagement table or view and one string constant per column of it, so
 * other code can name columns without repeating literals. Every column constant is prefixed Fd and
 * spells the column in PascalCase with its underscores dropped, for example FdJobDescription for
 * Job_Description. The class has no state or methods, and every member is a compile-time constant.
 */
namespace Unique.DTO.View.SetManagement
{
    /// <summary>
    /// Every member is const, so C# copies the values into each assembly that uses them when that
    /// assembly is compiled, and a renamed column here reaches callers only once they are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Names the database object rather than a column, and it is the only constant here without
        /// the Fd prefix.
        /// </summary>
        public const string TableOrViewName = "SetManagement";
        /// <summary>
        /// Columns ending in GUID, such as SiteGUID and BuildingGUID, keep their database spelling
        /// with no underscores in both the constant name and its value.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSite = "Site";
        public const string FdBuilding = "Building";
        /// <summary>
        /// Underscored column names keep the same word order in the constant name, so
        /// Directory_Building_Name becomes FdDirectoryBuildingName.
        /// </summary>
        public const string FdDirectoryBuildingName = "Directory_Building_Name";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdJack = "Jack";
        /// <summary>
        /// Numbered columns come in fixed runs numbered from 1 with no gaps: three
        /// Connectivity_Misc, twenty Set_Misc and ten Directory_Misc.
        /// </summary>
        public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
        public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
        public const string FdConnectivityMisc3 = "Connectivity_Misc_3";
        public const string FdAlternateLocation = "Alternate_Location";
        public const string FdOrganization = "Organization";
        public const string FdOrganizationPath = "Organization_Path";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSubscriber = "Subscriber";
        public const string FdJobDescription = "Job_Description";
        public const string FdPrimaryNumber = "Primary_Number";
        public const string FdNumber = "Number";
        /// <summary>
        /// The five identifier columns from LineClassCodeGUID to CORNameGUID sit together, and each
        /// value keeps the column's own upper-case runs, as in COSNameGUID.
        /// </summary>
        public const string FdLineClassCodeGUID = "LineClassCodeGUID";
        public const string FdSwitchClassOfServiceGUID = "SwitchClassOfServiceGUID";
        public const string FdCOSNameGUID = "COSNameGUID";
        public const string FdSwitchClassOfRestrictionGUID = "SwitchClassOfRestrictionGUID";
        public const string FdCORNameGUID = "CORNameGUID";
        public const string FdOfficeSymbol = "Office_Symbol";
        public const string FdPortNumber = "Port_Number";
        public const string FdButtonNumber = "Button_Number";
        public const string FdSetDevice = "Set_Device";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSwitch = "Switch";
        public const string FdManufacturer = "Manufacturer";
        public const string FdDeviceType = "Device_Type";
        /// <summary>
        /// SwitchType has no underscore while Device_Type above has one, so each value has to
        /// follow that column's own spelling rather than the pattern of its neighbours.
        /// </summary>
        public const string FdSwitchType = "SwitchType";
        public const string FdInstallDate = "Install_Date";
        public const string FdPublishing = "Publishing";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdSubscriberTCOGUID = "SubscriberTCOGUID";
        public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
        /// <summary>
        /// First of the twenty Set_Misc columns, and in each of them the number in the constant
        /// name equals the number in its value.
        /// </summary>
        public const string FdSetMisc1 = "Set_Misc_1";
        public const string FdSetMisc2 = "Set_Misc_2";
        public const string FdSetMisc3 = "Set_Misc_3";
        public const string FdSetMisc4 = "Set_Misc_4";
        public const string FdSetMisc5 = "Set_Misc_5";
        public const string FdSetMisc6 = "Set_Misc_6";
        public const string FdSetMisc7 = "Set_Misc_7";
        public const string FdSetMisc8 = "Set_Misc_8";
        public const string FdSetMisc9 = "Set_Misc_9";
        public const string FdSetMisc10 = "Set_Misc_10";
        public const string FdSetMisc11 = "Set_Misc_11";
        public const string FdSetMisc12 = "Set_Misc_12";
        public const string FdSetMisc13 = "Set_Misc_13";
        public const string FdSetMisc14 = "Set_Misc_14";
        public const string FdSetMisc15 = "Set_Misc_15";
        public const string FdSetMisc16 = "Set_Misc_16";
        public const string FdSetMisc17 = "Set_Misc_17";
        public const string FdSetMisc18 = "Set_Misc_18";
        public const string FdSetMisc19 = "Set_Misc_19";
        public const string FdSetMisc20 = "Set_Misc_20";
        public const string FdTCOGuidResolved = "TCOGuidResolved";
        public const string FdResourceManagerGUID = "ResourceManagerGUID";
        public const string FdPersonnel = "Personnel";
        public const string FdDirectoryMisc1 = "Directory_Misc_1";
        public const string FdDirectoryMisc2 = "Directory_Misc_2";
        public const string FdDirectoryMisc3 = "Directory_Misc_3";
        public const string FdDirectoryMisc4 = "Directory_Misc_4";
        public const string FdDirectoryMisc5 = "Directory_Misc_5";
        public const string FdDirectoryMisc6 = "Directory_Misc_6";
        public const string FdDirectoryMisc7 = "Directory_Misc_7";
        public const string FdDirectoryMisc8 = "Directory_Misc_8";
        public const string FdDirectoryMisc9 = "Directory_Misc_9";
        public const string FdDirectoryMisc10 = "Directory_Misc_10";
        /// <summary>
        /// The four Emergency_Location columns are Extension, Building, Floor and Room, which are
        /// the Building, Floor and Room columns above plus an extension.
        /// </summary>
        public const string FdEmergencyLocationExtension = "Emergency_Location_Extension";
        public const string FdEmergencyLocationBuilding = "Emergency_Location_Building";
        public const string FdEmergencyLocationFloor = "Emergency_Location_Floor";
        public const string FdEmergencyLocationRoom = "Emergency_Location_Room";                        
        /// <summary>
        /// The three Is columns close the list, and like the GUID columns they have no underscores.
        /// </summary>
        public const string FdIsMultiLineHuntMember = "IsMultiLineHuntMember";                        
        public const string FdIsMultiLineHuntPrimary = "IsMultiLineHuntPrimary";                        
        public const string FdIsSpeedDialGroup = "IsSpeedDialGroup";                        
    } // End of SchemaDef
} // Eof Unique.DTO.View.SetManagement
