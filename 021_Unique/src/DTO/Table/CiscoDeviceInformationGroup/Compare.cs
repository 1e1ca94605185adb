/*
 * Decides whether two CiscoDeviceInformationGroup rows are equal by testing 40 properties one
 * after another with != and returning false at the first that differs, so the work done grows with
 * how far the rows agree. The checks cover the row key, the phone reference, device flags and
 * names, many references to related settings, and owner and line behaviour options. Only the
 * properties listed here take part; a property absent from this list never affects the result.
 */
namespace Unique.DTO.Table.CiscoDeviceInformationGroup
{
    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, since the first comparison reads a property from each
        /// and would otherwise throw NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // The key is tested first, so rows with different GUIDs are rejected before any other
            // field is read.
            if (first.GUID != second.GUID)
            {
                return false;
            }

            if (first.CiscoPhoneGuid != second.CiscoPhoneGuid)
            {
                return false;
            }

            if (first.DeviceIsEnabled != second.DeviceIsEnabled)
            {
                return false;
            }

            if (first.DeviceIsTrusted != second.DeviceIsTrusted)
            {
                return false;
            }

            // Where a property is a string, != is C#'s ordinal, case-sensitive comparison, so
            // "Desk" and "desk" do not match and null differs from an empty string.
            if (first.DeviceName != second.DeviceName)
            {
                return false;
            }

            if (first.Description != second.Description)
            {
                return false;
            }

            if (first.DevicePoolGuid != second.DevicePoolGuid)
            {
                return false;
            }

            if (first.CommonDeviceConfigurationGuid != second.CommonDeviceConfigurationGuid)
            {
                return false;
            }

            if (first.SoftkeyTemplateGuid != second.SoftkeyTemplateGuid)
            {
                return false;
            }

            if (first.CommonPhoneProfileGuid != second.CommonPhoneProfileGuid)
            {
                return false;
            }

            if (first.CallingSearchSpaceGuid != second.CallingSearchSpaceGuid)
            {
                return false;
            }

            // AARCallingSearchSpaceGuid is compared apart from CallingSearchSpaceGuid above, so
            // each reference must agree independently.
            if (first.AARCallingSearchSpaceGuid != second.AARCallingSearchSpaceGuid)
            {
                return false;
            }

            if (first.MediaResourceGroupListGuid != second.MediaResourceGroupListGuid)
            {
                return false;
            }

            if (first.UserHoldMohAudioSourceGuid != second.UserHoldMohAudioSourceGuid)
            {
                return false;
            }

            if (first.NetworkHoldMohAudioSourceGuid != second.NetworkHoldMohAudioSourceGuid)
            {
                return false;
            }

            if (first.LocationGuid != second.LocationGuid)
            {
                return false;
            }

            if (first.AARGroupGuid != second.AARGroupGuid)
            {
                return false;
            }

            // User and network locale references are separate checks, as are the user and network
            // hold audio sources above.
            if (first.UserLocaleGuid != second.UserLocaleGuid)
            {
                return false;
            }

            if (first.NetworkLocaleGuid != second.NetworkLocaleGuid)
            {
                return false;
            }

            if (first.BuiltInBridge != second.BuiltInBridge)
            {
                return false;
            }

            if (first.Privacy != second.Privacy)
            {
                return false;
            }

            if (first.DeviceMobilityMode != second.DeviceMobilityMode)
            {
                return false;
            }

            // Owner and OwnerUserIdGuid are checked separately, so rows agreeing on one but not
            // the other still fail.
            if (first.Owner != second.Owner)
            {
                return false;
            }

            if (first.OwnerUserIdGuid != second.OwnerUserIdGuid)
            {
                return false;
            }

            if (first.PhonePersonalization != second.PhonePersonalization)
            {
                return false;
            }

            if (first.ServicesProvisioningGuid != second.ServicesProvisioningGuid)
            {
                return false;
            }

            if (first.PhoneLoadName != second.PhoneLoadName)
            {
                return false;
            }

            if (first.SingleButtonBargeGuid != second.SingleButtonBargeGuid)
            {
                return false;
            }

            if (first.JoinAcrossLines != second.JoinAcrossLines)
            {
                return false;
            }

            if (first.UserTrustedRelayPoint != second.UserTrustedRelayPoint)
            {
                return false;
            }

            // The idle and busy BLF audible alert settings are distinct properties and each must
            // match on its own.
            if (first.BLFAudibleAlertSettingPhoneIdle != second.BLFAudibleAlertSettingPhoneIdle)
            {
                return false;
            }

            if (first.BLFAudibleAlertSettingPhoneBusy != second.BLFAudibleAlertSettingPhoneBusy)
            {
                return false;
            }

            if (first.AlwaysUsePrimeLine != second.AlwaysUsePrimeLine)
            {
                return false;
            }

            if (first.AlwaysUsePrimeLineforVoiceMessage != second.AlwaysUsePrimeLineforVoiceMessage)
            {
                return false;
            }

            if (first.GeolocationGuid != second.GeolocationGuid)
            {
                return false;
            }

            if (first.AllowControlofDevicefromCTI != second.AllowControlofDevicefromCTI)
            {
                return false;
            }

            if (first.LoggedIntoHuntGroup != second.LoggedIntoHuntGroup)
            {
                return false;
            }

            if (first.RemoteDevice != second.RemoteDevice)
            {
                return false;
            }

            if (first.ProtectedDevice != second.ProtectedDevice)
            {
                return false;
            }

            // This is the final property checked; a property added to the row type takes no part
            // in matching until a test for it is written here.
            if (first.RequireOffPremiseLocation != second.RequireOffPremiseLocation)
            {
                return false;
            }

            // Reaching this line means all 40 comparisons found equal values.
            return true;
        }
    }
}
