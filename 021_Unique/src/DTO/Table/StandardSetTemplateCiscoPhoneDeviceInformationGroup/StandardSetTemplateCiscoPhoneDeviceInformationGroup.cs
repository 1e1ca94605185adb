/*
 * Provides the database names for the StandardSetTemplateCiscoPhoneDeviceInformationGroup table in
 * two forms. SchemaDef holds the table name and each column name as compile-time constants.
 * SchemaName wraps those constants in instance methods that return a column name either bare or
 * prefixed with the table name and a dot. Nothing here touches a database or keeps state, and
 * every SchemaName method reads its text from SchemaDef, so renaming a column there reaches the
 * matching method. The table name is spelled out twice, once as a SchemaDef constant and once as a
 * literal inside SchemaName.TableOrViewName().
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.DTO.Table.StandardSetTemplateCiscoPhoneDeviceInformationGroup;
using System.Linq.Expressions;


namespace Unique.DTO.Table.StandardSetTemplateCiscoPhoneDeviceInformationGroup
{
    /// <summary>
    /// The values are the exact stored spellings, not the C# identifiers: the Fd names drop the
    /// underscores that the stored names keep, so FdDevicePool holds "Device_Pool". Because these
    /// are const, their text is compiled into each calling assembly, so a changed value is only
    /// seen by callers after they are rebuilt.
    /// </summary>
    public class SchemaDef 
    {
	
		#region Constant
        /// <summary>
        /// Every SchemaName method uses this as the qualifier prefix when includeTableName is true,
        /// and it must stay equal to the literal returned by SchemaName.TableOrViewName().
        /// </summary>
        public const string TableOrViewName = "StandardSetTemplateCiscoPhoneDeviceInformationGroup";
        public const string FdGUID = "GUID";
        public const string FdStandardSetTemplateCiscoPhoneGUID = "StandardSetTemplateCiscoPhoneGUID";
        public const string FdDeviceIsEnabled = "Device_Is_Enabled";
        public const string FdDeviceIsTrusted = "Device_Is_Trusted";
        public const string FdDescription = "Description";
        public const string FdDevicePool = "Device_Pool";
        public const string FdCommonDeviceConfiguration = "Common_Device_Configuration";
        public const string FdSoftkeyTemplate = "Softkey_Template";
        public const string FdCommonPhoneProfile = "Common_Phone_Profile";
        public const string FdCallingSearchSpace = "Calling_Search_Space";
        public const string FdAARCallingSearchSpace = "AAR_Calling_Search_Space";
        public const string FdMediaResourceGroupList = "Media_Resource_Group_List";
        public const string FdUserHoldMOHAudioSource = "User_Hold_MOH_Audio_Source";
        public const string FdNetworkHoldMOHAudioSource = "Network_Hold_MOH_Audio_Source";
        public const string FdLocation = "Location";
        public const string FdAARGroup = "AAR_Group";
        public const string FdUserLocale = "User_Locale";
        public const string FdNetworkLocale = "Network_Locale";
        public const string FdBuiltInBridge = "Built_In_Bridge";
        public const string FdPrivacy = "Privacy";
        public const string FdDeviceMobilityMode = "Device_Mobility_Mode";
        public const string FdOwner = "Owner";
        /// <summary>
        /// Owner and Owner_User_Id are separate columns, so code that works with the user id must
        /// use this constant and not FdOwner.
        /// </summary>
        public const string FdOwnerUserId = "Owner_User_Id";
        public const string FdPhonePersonalization = "Phone_Personalization";
        public const string FdServicesProvisioning = "Services_Provisioning";
        public const string FdPhoneLoadName = "Phone_Load_Name";
        public const string FdSingleButtonBarge = "Single_Button_Barge";
        public const string FdJoinAcrossLines = "Join_Across_Lines";
        public const string FdUserTrustedRelayPoint = "User_Trusted_Relay_Point";
        public const string FdBLFAudibleAlertSettingPhoneIdle = "BLF_Audible_Alert_Setting_Phone_Idle";
        public const string FdBLFAudibleAlertSettingPhoneBusy = "BLF_Audible_Alert_Setting_Phone_Busy";
        public const string FdAlwaysUsePrimeLine = "Always_Use_Prime_Line";
        public const string FdAlwaysUsePrimeLineforVoiceMessage = "Always_Use_Prime_Line_for_Voice_Message";
        /// <summary>
        /// Unlike most of its neighbours, this stored name has no underscore between its words, so
        /// the constant name and the stored text differ only by the Fd prefix.
        /// </summary>
        public const string FdGeoLocation = "GeoLocation";
        public const string FdAllowControlofDevicefromCTI = "Allow_Control_of_Device_from_CTI";
        public const string FdLoggedIntoHuntGroup = "Logged_Into_Hunt_Group";
        public const string FdRemoteDevice = "Remote_Device";
        public const string FdProtectedDevice = "Protected_Device";
        public const string FdRequireOffPremiseLocation = "Require_Off_Premise_Location";
		#endregion
	}

    /// <summary>
    /// Has no fields, so every instance behaves the same and one instance can serve any number of
    /// callers; each method only reads SchemaDef constants.
    /// </summary>
    public class SchemaName 
    {
        /// <summary>
        /// Returns a literal rather than reading SchemaDef.TableOrViewName, so the two copies of
        /// the table name have to be kept in step by hand.
        /// </summary>
        public string TableOrViewName()
        {
            return "StandardSetTemplateCiscoPhoneDeviceInformationGroup";
        }

		/// <summary>
		/// Every Fn method follows this pattern: start from the bare constant and, only when
		/// includeTableName is true, prepend the table name and a dot. With the default false,
		/// FnGUID() returns "GUID", while FnGUID(true) returns
		/// "StandardSetTemplateCiscoPhoneDeviceInformationGroup.GUID". No quoting or bracketing is
		/// added around either part.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdGUID;
           if (includeTableName)
           {
				// The prefix lets a name be told apart from a column of the same name in another
				// table; the DoNotDisturb table shown below also has a GUID column.
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		/// <summary>
		/// Returns "StandardSetTemplateCiscoPhoneGUID" bare, or
		/// "StandardSetTemplateCiscoPhoneDeviceInformationGroup.StandardSetTemplateCiscoPhoneGUID"
		/// when qualified. The DoNotDisturb table has a column with the same name, so the qualified
		/// form is what separates the two when both are named together.
		/// </summary>
		public string FnStandardSetTemplateCiscoPhoneGUID(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdStandardSetTemplateCiscoPhoneGUID;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnDeviceIsEnabled(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdDeviceIsEnabled;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnDeviceIsTrusted(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdDeviceIsTrusted;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnDescription(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdDescription;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		/// <summary>
		/// Worked example for an underscored column: FnDevicePool() returns "Device_Pool", and
		/// FnDevicePool(true) returns
		/// "StandardSetTemplateCiscoPhoneDeviceInformationGroup.Device_Pool", even though the C#
		/// member name has no underscore.
		/// </summary>
		public string FnDevicePool(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdDevicePool;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnCommonDeviceConfiguration(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdCommonDeviceConfiguration;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnSoftkeyTemplate(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdSoftkeyTemplate;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnCommonPhoneProfile(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdCommonPhoneProfile;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnCallingSearchSpace(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdCallingSearchSpace;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		/// <summary>
		/// The AAR prefix is kept in both forms: this method returns "AAR_Calling_Search_Space",
		/// which is a different column from the "Calling_Search_Space" returned by
		/// FnCallingSearchSpace().
		/// </summary>
		public string FnAARCallingSearchSpace(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdAARCallingSearchSpace;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnMediaResourceGroupList(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdMediaResourceGroupList;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnUserHoldMOHAudioSource(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdUserHoldMOHAudioSource;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnNetworkHoldMOHAudioSource(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdNetworkHoldMOHAudioSource;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnLocation(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdLocation;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnAARGroup(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdAARGroup;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnUserLocale(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdUserLocale;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnNetworkLocale(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdNetworkLocale;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnBuiltInBridge(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdBuiltInBridge;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnPrivacy(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdPrivacy;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnDeviceMobilityMode(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdDeviceMobilityMode;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnOwner(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdOwner;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		/// <summary>
		/// Reads FdOwnerUserId, not FdOwner, so this method and FnOwner never return the same text
		/// ("Owner_User_Id" versus "Owner").
		/// </summary>
		public string FnOwnerUserId(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdOwnerUserId;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnPhonePersonalization(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdPhonePersonalization;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnServicesProvisioning(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdServicesProvisioning;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnPhoneLoadName(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdPhoneLoadName;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnSingleButtonBarge(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdSingleButtonBarge;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnJoinAcrossLines(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdJoinAcrossLines;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnUserTrustedRelayPoint(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdUserTrustedRelayPoint;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		/// <summary>
		/// The Idle and Busy BLF columns differ only in their last word, so calling the wrong one
		/// of these two methods quietly targets the other column without any error.
		/// </summary>
		public string FnBLFAudibleAlertSettingPhoneIdle(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdBLFAudibleAlertSettingPhoneIdle;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnBLFAudibleAlertSettingPhoneBusy(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdBLFAudibleAlertSettingPhoneBusy;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnAlwaysUsePrimeLine(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdAlwaysUsePrimeLine;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		/// <summary>
		/// Keeps the lowercase "for" found in both the member name and the stored
		/// "Always_Use_Prime_Line_for_Voice_Message", so any case-sensitive lookup of this column
		/// needs that exact spelling.
		/// </summary>
		public string FnAlwaysUsePrimeLineforVoiceMessage(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdAlwaysUsePrimeLineforVoiceMessage;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		/// <summary>
		/// Returns "GeoLocation", or
		/// "StandardSetTemplateCiscoPhoneDeviceInformationGroup.GeoLocation" when qualified; it is
		/// a different column from the one FnLocation returns ("Location").
		/// </summary>
		public string FnGeoLocation(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdGeoLocation;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnAllowControlofDevicefromCTI(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdAllowControlofDevicefromCTI;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnLoggedIntoHuntGroup(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdLoggedIntoHuntGroup;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnRemoteDevice(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdRemoteDevice;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnProtectedDevice(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdProtectedDevice;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		/// <summary>
		/// Each method names its own constant directly, so a new column needs both a SchemaDef
		/// constant and a new Fn method written in this class.
		/// </summary>
		public string FnRequireOffPremiseLocation(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdRequireOffPremiseLocation;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
	}

}
