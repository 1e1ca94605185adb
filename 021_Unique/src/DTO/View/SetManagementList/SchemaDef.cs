/*
 * Holds the name of the SetManagementList view and one string constant per column, so other code
 * can name a column by constant instead of typing its text. Each value is const, so the compiler
 * copies it into every assembly that uses it. Changing a string here therefore means rebuilding
 * those callers, or they keep the old text. Nothing here runs or holds state; the class is only a
 * set of names for the view's columns.
 */
using System.Data.SqlClient;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SetManagementList {
    #region Schema defined as flat admin.
    /// <summary>
    /// The constant name does not always predict the column text. Most columns use underscores, as
    /// FdInstallDate is "Install_Date", but several do not: FdSwitchType is "SwitchType",
    /// FdChargeType is "ChargeType" and FdTCOGuidResolved is "TCOGuidResolved". Read the string
    /// rather than deriving it from the constant's name.
    /// </summary>
    public class SchemaDef {
        /// <summary>
        /// The Fd constants below are bare column names with no view prefix. A caller that needs a
        /// qualified name joins them itself: TableOrViewName + "." + FdFloor gives
        /// "SetManagementList.Floor".
        /// </summary>
        public const string TableOrViewName = "SetManagementList";

        public const string FdGUID = "GUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSite = "Site";
        public const string FdBuilding = "Building";
        public const string FdDirectoryBuildingName = "Directory_Building_Name";
        public const string FdPrimaryNumber = "Primary_Number";
        public const string FdNumber = "Number";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdJack = "Jack";
        /// <summary>
        /// The Connectivity_Misc columns run 1 to 3. Each constant's digit matches the number at
        /// the end of its column text.
        /// </summary>
        public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
        public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
        public const string FdConnectivityMisc3 = "Connectivity_Misc_3";
        public const string FdAlternatelocation = "Alternate_location";
        public const string FdOrganization = "Organization";
        public const string FdOrganizationPath = "Organization_Path";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSubscriber = "Subscriber";
        public const string FdJobDescription = "Job_Description";
        public const string FdLineClassCodeGUID = "LineClassCodeGUID";
        /// <summary>
        /// FdClassOfService and FdClassOfServiceName are two separate columns, as are the two
        /// Class_Of_Restriction constants. Every constant here is a plain string, so passing one
        /// where the other was meant still compiles and only shows up when the query runs.
        /// </summary>
        public const string FdClassOfService = "Class_Of_Service";
        public const string FdClassOfServiceName = "Class_Of_Service_Name";
        public const string FdClassOfRestriction = "Class_Of_Restriction";
        public const string FdClassOfRestrictionName = "Class_Of_Restriction_Name";
        public const string FdSwitchClassOfServiceGUID = "SwitchClassOfServiceGUID";
        public const string FdSwitchClassOfRestrictionGUID = "SwitchClassOfRestrictionGUID";
        public const string FdCOSNameGUID = "COSNameGUID";
        public const string FdCORNameGUID = "CORNameGUID";
        public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
        public const string FdOfficeSymbol = "Office_Symbol";
        public const string FdPortNumber = "Port_Number";
        public const string FdButtonNumber = "Button_Number";
        public const string FdSetDevice = "Set_Device";
        /// <summary>
        /// FdSwitchGUID and FdSwitch name two different columns, as do other pairs such as
        /// FdOrganizationGUID and FdOrganization. A filter or sort on one of a pair does not
        /// involve the other.
        /// </summary>
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSwitch = "Switch";
        public const string FdManufacturer = "Manufacturer";
        public const string FdDeviceType = "Device_Type";
        public const string FdSwitchType = "SwitchType";
        public const string FdInstallDate = "Install_Date";
        public const string FdPublishing = "Publishing";
        public const string FdIsMultiLineHuntMember = "IsMultiLineHuntMember";
        public const string FdIsMultiLineHuntPrimary = "IsMultiLineHuntPrimary";
        public const string FdIsSpeedDialGroup = "IsSpeedDialGroup";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdSubscriberTCOGUID = "SubscriberTCOGUID";
        public const string FdTCOGuidResolved = "TCOGuidResolved";
        public const string FdTelephoneControlOfficerGroup = "Telephone_Control_Officer_Group";
        public const string FdAccountNumber = "Account_Number";
        public const string FdAccountGUID = "AccountGUID";
        public const string FdChargeType = "ChargeType";
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdAccountType = "Account_Type";
        /// <summary>
        /// The Set_Misc columns run 1 to 20 with no gaps, and each constant's number equals the one
        /// in its column text; for example, FdSetMisc12 is "Set_Misc_12".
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
        public const string FdResourceManagerGUID = "ResourceManagerGUID";
        public const string FdPersonnel = "Personnel";
        /// <summary>
        /// The Directory_Misc columns run 1 to 10, numbered the same way as the Set_Misc block
        /// above.
        /// </summary>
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
        /// Extension, Building, Floor and Room each have their own Emergency_Location column. These
        /// are distinct from the FdBuilding, FdFloor and FdRoom columns above.
        /// </summary>
        public const string FdEmergencyLocationExtension = "Emergency_Location_Extension";
        public const string FdEmergencyLocationBuilding = "Emergency_Location_Building";
        public const string FdEmergencyLocationFloor = "Emergency_Location_Floor";
        public const string FdEmergencyLocationRoom = "Emergency_Location_Room";
    }
    #endregion
}
