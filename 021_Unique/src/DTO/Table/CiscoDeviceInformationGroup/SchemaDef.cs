/*
 * Holds the table name and every column name of CiscoDeviceInformationGroup as string constants,
 * one constant per column. The class has no methods or state. Each value is the column name
 * exactly as the table spells it.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CiscoDeviceInformationGroup
{
    /// <summary>
    /// CiscoDeviceInformationGroup
    /// 
    /// In order to set Table/View: Get/Save/Delete/Exist, to set proper annotation: [TableOrView("Table/View Name")]
    /// In order to easily use NPoco API against DB, DTO  set explicit column with table column name annotations and [ExplicitColumns]
    ///     Column name: [Column("Column name") ] 
    ///     [ExplicitColumns]
    /// In case of Compare/Exist,GetByFieldName, to set primary key,[Primarykey("primary key")]
    /// To present column and table/view names, set SchemaDef class 
    /// </summary>
    

    #region SchemaDef
    public class SchemaDef
    {
        /// <summary>
        /// This is the table name. C# copies const values into every compiled caller, so a changed
        /// value reaches other assemblies only after they are rebuilt.
        /// </summary>
        public const string TableOrViewName = "CiscoDeviceInformationGroup";

        /// <summary>
        /// The key column keeps the upper-case spelling GUID. Columns ending in Guid below use
        /// mixed case.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdCiscoPhoneGuid = "CiscoPhoneGuid";
        /// <summary>
        /// Column names use two styles. Readable columns keep underscores, as in Device_Is_Enabled,
        /// while columns ending in Guid have none. The constant names drop underscores in both
        /// styles, so copy the string exactly rather than derive it from the constant name.
        /// </summary>
        public const string FdDeviceIsEnabled = "Device_Is_Enabled";
        public const string FdDeviceIsTrusted = "Device_Is_Trusted";
        public const string FdDeviceName = "Device_Name";
        public const string FdDescription = "Description";
        public const string FdDevicePoolGuid = "DevicePoolGuid";
        public const string FdCommonDeviceConfigurationGuid = "CommonDeviceConfigurationGuid";
        public const string FdSoftkeyTemplateGuid = "SoftkeyTemplateGuid";
        public const string FdCommonPhoneProfileGuid = "CommonPhoneProfileGuid";
        public const string FdCallingSearchSpaceGuid = "CallingSearchSpaceGuid";
        /// <summary>
        /// The upper-case AAR appears in both the constant name and the column name.
        /// </summary>
        public const string FdAARCallingSearchSpaceGuid = "AARCallingSearchSpaceGuid";
        public const string FdMediaResourceGroupListGuid = "MediaResourceGroupListGuid";
        public const string FdUserHoldMohAudioSourceGuid = "UserHoldMohAudioSourceGuid";
        public const string FdNetworkHoldMohAudioSourceGuid = "NetworkHoldMohAudioSourceGuid";
        public const string FdLocationGuid = "LocationGuid";
        public const string FdAARGroupGuid = "AARGroupGuid";
        public const string FdUserLocaleGuid = "UserLocaleGuid";
        public const string FdNetworkLocaleGuid = "NetworkLocaleGuid";
        public const string FdBuiltInBridge = "Built_In_Bridge";
        public const string FdPrivacy = "Privacy";
        public const string FdDeviceMobilityMode = "Device_Mobility_Mode";
        public const string FdOwner = "Owner";
        public const string FdOwnerUserIdGuid = "OwnerUserIdGuid";
        public const string FdPhonePersonalization = "Phone_Personalization";
        public const string FdServicesProvisioningGuid = "ServicesProvisioningGuid";
        public const string FdPhoneLoadName = "Phone_Load_Name";
        public const string FdSingleButtonBargeGuid = "SingleButtonBargeGuid";
        public const string FdJoinAcrossLines = "Join_Across_Lines";
        public const string FdUserTrustedRelayPoint = "User_Trusted_Relay_Point";
        public const string FdBLFAudibleAlertSettingPhoneIdle = "BLF_Audible_Alert_Setting_Phone_Idle";
        public const string FdBLFAudibleAlertSettingPhoneBusy = "BLF_Audible_Alert_Setting_Phone_Busy";
        public const string FdAlwaysUsePrimeLine = "Always_Use_Prime_Line";
        /// <summary>
        /// Lower-case words such as "for" are part of the column name and must stay as written.
        /// </summary>
        public const string FdAlwaysUsePrimeLineforVoiceMessage = "Always_Use_Prime_Line_for_Voice_Message";
        public const string FdGeolocationGuid = "GeolocationGuid";
        public const string FdAllowControlofDevicefromCTI = "Allow_Control_of_Device_from_CTI";
        public const string FdLoggedIntoHuntGroup = "Logged_Into_Hunt_Group";
        public const string FdRemoteDevice = "Remote_Device";
        public const string FdProtectedDevice = "Protected_Device";
        /// <summary>
        /// This is the last column. A new column needs its own constant here, spelled exactly as in
        /// the table.
        /// </summary>
        public const string FdRequireOffPremiseLocation = "Require_Off_Premise_Location";
    }
    #endregion
}
