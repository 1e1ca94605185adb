/*
 * Decides whether two CiscoCtiRoutePoint records hold the same values by comparing a fixed list of
 * their properties one by one.
 */
using Newtonsoft.Json;
using Unique.CoreBase.DTO;
using Unique.Utilities;

namespace Unique.DTO.Table.CiscoCtiRoutePoint
{
    public class Compare
    {
        /// <summary>
        /// Returns false at the first property that differs and true only when all listed
        /// properties are equal. Strings compare by value, so two equal texts in separate instances
        /// still match, and two nulls count as equal. Nullable values are equal when both are null.
        /// Passing null for first or second throws NullReferenceException when the first property
        /// is read. Example: two records that differ only in Description return false at that
        /// check, and later properties are never compared.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic  second)
        {
			if (first.GUID != second.GUID) return false;
			if (first.CUCMGUID != second.CUCMGUID) return false;
			if (first.SwitchGUID != second.SwitchGUID) return false;
			if (first.IPAddress != second.IPAddress) return false;
			if (first.DeviceName != second.DeviceName) return false;
			if (first.Description != second.Description) return false;
			if (first.DevicePoolGuid != second.DevicePoolGuid) return false;
			if (first.CommonDeviceConfigurationGuid != second.CommonDeviceConfigurationGuid) return false;
			if (first.CallingSearchSpaceGuid != second.CallingSearchSpaceGuid) return false;
			if (first.LocationGuid != second.LocationGuid) return false;
			if (first.UserLocaleGuid != second.UserLocaleGuid) return false;
			if (first.MediaResourceGroupListGuid != second.MediaResourceGroupListGuid) return false;
			if (first.NetworkHoldMohAudioSourceGuid != second.NetworkHoldMohAudioSourceGuid) return false;
			if (first.UserHoldMohAudioSourceGuid != second.UserHoldMohAudioSourceGuid) return false;
			if (first.UseTrustedRelayPoint != second.UseTrustedRelayPoint) return false;
			if (first.CallingPartyTransformationCssGuid != second.CallingPartyTransformationCssGuid) return false;
			if (first.GeolocationGuid != second.GeolocationGuid) return false;
			if (first.UseDevicePoolCallingPartyTransformationCSS != second.UseDevicePoolCallingPartyTransformationCSS) return false;
			if (first.SyncStatus != second.SyncStatus) return false;
			if (first.StatusDate != second.StatusDate) return false;
			if (first.RegistrationStatus != second.RegistrationStatus) return false;
			if (first.CTIMiscellaneous1 != second.CTIMiscellaneous1) return false;
			if (first.CTIMiscellaneous2 != second.CTIMiscellaneous2) return false;
			if (first.CTIMiscellaneous3 != second.CTIMiscellaneous3) return false;
			if (first.CTIMiscellaneous4 != second.CTIMiscellaneous4) return false;
			if (first.CTIMiscellaneous5 != second.CTIMiscellaneous5) return false;
			return true;
        }
    }
}
