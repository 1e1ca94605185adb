using System;
using System.Collections.Generic;
using System.Linq;
using Unique.DTO.Model;
using Unique.DTO.Table;
using Unique.SwitchAPI.CALTETIX.APIProxy;
using Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase;
using Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIv91;
using Unique.Utilities;
using CALTETIXStationLineParameter = Unique.DTO.Table.CALTETIXStationLineParameter;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
	/// <summary>
	/// Handles extraction of LineParameter details from Command Output (by Shared and User)
	/// </summary>
	public class SwitchLineParameterUtility
	{
		// Update local card with data from CALTETIX 
		public static void UpdateAllFrom3C(DTOStateWrapper<StationLineParameter> lineParamDTO, SwitchData switchDTO, Dictionary<LineParameterName, LineParameter> dictCaltetixParam)
		{
			// Loop through and update all Data in the local line parameter DTO
			foreach (var thisCaltetixParam in dictCaltetixParam)
				UpdateValueFrom3C(lineParamDTO, switchDTO, thisCaltetixParam.Value);
		}

		/// <summary>
		/// Sets the one DTO field that matches the parameter name. A name with no case here throws,
		/// so each new LineParameterName needs a case. Otherwise UpdateAllFrom3C stops at that
		/// entry, and fields set from earlier entries stay changed.
		/// </summary>
		public static void UpdateValueFrom3C(DTOStateWrapper<StationLineParameter> parameterDTO, SwitchData switchDTO, LineParameter caltetixParam)
		{
			string value = caltetixParam.value;
			switch (caltetixParam.name)
			{
				case LineParameterName.Account:
					parameterDTO.DTO.LineAccountReturned = value.ToString();
					break;
				case LineParameterName.LineLabel:
					parameterDTO.DTO.LineLabel = value.ToString();
					break;
				case LineParameterName.LineKeys:
					parameterDTO.DTO.LineKeys = value.ToString();
					break;
				case LineParameterName.PrimaryRegistrarAddress:
					parameterDTO.DTO.PrimaryRegistrarAddress = value.ToString();
					break;
				case LineParameterName.SecondaryRegistrarAddress:
					parameterDTO.DTO.SecondaryRegistrarAddress = value.ToString();
					break;
				case LineParameterName.OutboundProxyAddress:
					parameterDTO.DTO.OutboundProxyAddress = value.ToString();
					break;
				case LineParameterName.BackupServerAddress:
					parameterDTO.DTO.BackupServerAddress = value.ToString();
					break;
				case LineParameterName.BackupServerOutboundProxyAddress:
					parameterDTO.DTO.BackupServerOutboundProxyAddress = value.ToString();
					break;
				case LineParameterName.VMAddress:
					parameterDTO.DTO.VMAddress = value.ToString();
					break;
				case LineParameterName.PhoneCertificate:
					parameterDTO.DTO.PhoneCertificate = value.ToString();
					break;
				case LineParameterName.ServiceURL:
					parameterDTO.DTO.ServiceURL = value.ToString();
					break;
				case LineParameterName.CorporateDirectoryURL:
					parameterDTO.DTO.CorporateDirectoryURL = value.ToString();
					break;
				case LineParameterName.IdleScreenURL:
					parameterDTO.DTO.IdleScreenURL = value.ToString();
					break;
				case LineParameterName.RefreshRate:
					parameterDTO.DTO.RefreshRate = value.ToString();
					break;

				// Typed fields go through the Caltetix3c converters. An empty switch value then becomes
				// null, or Default for enabled states, instead of failing to parse.
				case LineParameterName.PrimaryRegistrarAddressType:
					parameterDTO.DTO.PrimaryRegistrarAddressType = Caltetix3cValueToAddressType(caltetixParam);
					break;
				case LineParameterName.PrimaryRegistrarPort:
					parameterDTO.DTO.PrimaryRegistrarPort = Caltetix3cValueToInt(caltetixParam);
					break;
				case LineParameterName.PrimaryRegistrarTransportType:
					parameterDTO.DTO.PrimaryRegistrarTransportType = Caltetix3cValueToTransportType(caltetixParam);
					break;
				case LineParameterName.SecondaryRegistrarPort:
					parameterDTO.DTO.SecondaryRegistrarPort = Caltetix3cValueToInt(caltetixParam);
					break;
				case LineParameterName.OutboundProxyAddressType:
					parameterDTO.DTO.OutboundProxyAddressType = Caltetix3cValueToAddressType(caltetixParam);
					break;
				case LineParameterName.OutboundProxyPort:
					parameterDTO.DTO.OutboundProxyPort = Caltetix3cValueToInt(caltetixParam);
					break;
				case LineParameterName.OutboundProxyTransportType:
					parameterDTO.DTO.OutboundProxyTransportType = Caltetix3cValueToTransportType(caltetixParam);
					break;
				case LineParameterName.BackupServerEnabled:
					parameterDTO.DTO.BackupServerEnabled = Caltetix3cValueToEnabledState(caltetixParam);
					break;
				case LineParameterName.BackupServerPort:
					parameterDTO.DTO.BackupServerPort = Caltetix3cValueToInt(caltetixParam);
					break;
				case LineParameterName.RegistrationExpiry:
					parameterDTO.DTO.RegistrationExpiry = Caltetix3cValueToInt(caltetixParam);
					break;
				case LineParameterName.MWIEnabled:
					parameterDTO.DTO.MWIEnabled = Caltetix3cValueToEnabledState(caltetixParam);
					break;

				case LineParameterName.InstantMsgEnabled:
					parameterDTO.DTO.InstantMsgEnabled = Caltetix3cValueToEnabledState(caltetixParam);
					break;
				case LineParameterName.ShowMissedCall:
					parameterDTO.DTO.ShowMissedCall = Caltetix3cValueToEnabledState(caltetixParam);
					break;
				case LineParameterName.OneTouchVM:
					parameterDTO.DTO.OneTouchVM = Caltetix3cValueToEnabledState(caltetixParam);
					break;
				case LineParameterName.ServerCertificateValidationOverrideSystemSetting:
					parameterDTO.DTO.OverrideServerCertificateValidation = Caltetix3cValueToEnabledState(caltetixParam);
					break;
				case LineParameterName.ServerCertificateValidation:
					parameterDTO.DTO.ServerCertificateValidation = Caltetix3cValueToEnabledState(caltetixParam);
					break;
				case LineParameterName.PhoneCertificateOverrideSystemSetting:
					parameterDTO.DTO.OverrideSystemCertificateFromPhone = Caltetix3cValueToEnabledState(caltetixParam);
					break;
				case LineParameterName.SMPOutOfRangeTimer:
					parameterDTO.DTO.SMPOutOfRangeTimer = Caltetix3cValueToByte(caltetixParam);
					break;
				default:
					// No catch here or in UpdateAllFrom3C, so the exception reaches the caller
					// with the DTO partly updated.
					throw new ApplicationException("Comparison enumeration not found for CALTETIX Parameter: " + caltetixParam.name.ToString());
			}
		}


		/// <summary>
		/// Return string from CALTETIX Command Response parameter, removing empty strings
		/// </summary>
		public static string Caltetix3cValueToString(LineParameter caltetixValue, string cairsDefaultValue)
		{
			// The comparison is ordinal and case-sensitive. Only an exact match with the embedded
			// default is blanked.
			string value = caltetixValue.value;
			// return empty string if no value was returned
			if (string.IsNullOrEmpty(value))
				return string.Empty;
			// return empty string if we're using the CAIRS embedded default value
			if (string.Equals(value, cairsDefaultValue))
				return string.Empty;

			// return the original value otherwise
			else return value;
		}


		/// <summary>
		/// Return nullable int value from CALTETIX Command Response parameter
		/// </summary>
		public static int? Caltetix3cValueToInt(LineParameter caltetixValue)
		{
			if (string.IsNullOrEmpty(caltetixValue.value))
				return null;

			return ConvHelper.TryInteger(caltetixValue.value);
		}

		/// <summary>
		/// Return SMP Out of Range Timer as a byte value
		/// </summary>
		public static byte? Caltetix3cValueToByte(LineParameter caltetixValue)
		{
			if (string.IsNullOrEmpty(caltetixValue.value))
				return null;

			return ConvHelper.TryByte(caltetixValue.value);
		}

		/// <summary>
		/// Return byte value representing the EnabledState enum
		/// </summary>
		public static byte? Caltetix3cValueToEnabledState(LineParameter caltetixValue)
		{
			// Every path returns a value, never null. Empty or unreadable text becomes Default
			// rather than Disabled.
			if (string.IsNullOrEmpty(caltetixValue.value))
				return (byte) CALTETIXStationLineParameter.EnabledState.Default;

			bool? value = ConvHelper.TryBoolean(caltetixValue.value);
			if (value == null) return (byte) CALTETIXStationLineParameter.EnabledState.Default;
			if (value == true) return (byte) CALTETIXStationLineParameter.EnabledState.Enabled;
			if (value == false) return ((byte) CALTETIXStationLineParameter.EnabledState.Disabled);

			return (byte) CALTETIXStationLineParameter.EnabledState.Default;
		}


		/// <summary>
		/// Returns the appropriate enumerator representation of a CALTETIX value
		/// </summary>
		public static byte? Caltetix3cValueToAddressType(LineParameter caltetixValue)
		{
			return Caltetix3cValueToEnumType<CALTETIXStationLineParameter.AddressType>(caltetixValue);
		}


		/// <summary>
		/// Returns the appropriate enumerator representation of a CALTETIX value
		/// </summary>
		public static byte? Caltetix3cValueToTransportType(LineParameter caltetixValue)
		{
			return Caltetix3cValueToEnumType<CALTETIXStationLineParameter.TransportType>(caltetixValue);
		}


		/// <summary>
		/// Convert a CALTETIX value to the appropriate enumerator
		/// </summary>
		public static byte? Caltetix3cValueToEnumType<T>(LineParameter caltetixValue)
		{
			// The null-conditional makes a null parameter behave like an empty value.
			if (string.IsNullOrEmpty(caltetixValue?.value))
				return null;

			Type typeNeeded = typeof(T);
			Array enumValues = Enum.GetValues(typeNeeded);
			string[] enumNames = Enum.GetNames(typeNeeded);

			for (int i = 0; i < enumValues.Length; i++)
			{
				// Enum names are compared with underscores removed, exactly and case-sensitively.
				// For example, a member named A_B matches the switch text "AB" but not "ab".
				string thisName = enumNames[i].RemoveUnderscoresFromText();
				if (thisName == caltetixValue.value)
				{
					// Unboxing the enum to byte only works when the enum's underlying type is
					// byte. Otherwise it throws InvalidCastException.
					byte value = (byte)enumValues.GetValue(i);
					return value;
				}
			}

			// Unknown switch text is stored as null, not as the enum's Default member.
			return null;
		}




		// provide the actual value of TryString
		// Returns defaultIfNull if value is not present
		public static string TranslateData__WithDefault(string data, string defaultIfNull)
		{
			// An empty string counts as missing, the same as null.
			if (string.IsNullOrEmpty(data))
				return defaultIfNull;

			return data;
		}


		// translate the stored database value into the actual POST value needed for CALTETIX
		public static bool TranslateData__EnabledStateToBool(object data, bool defaultValue = false)
		{
			// Only Enabled and Disabled give a fixed result. Null, Default, unreadable input and
			// any exception all give defaultValue.
			if (data == null)
				return defaultValue;

			try
			{
				// If parsing fails, data keeps its original boxed type. The cast below then throws
				// for anything that is not an EnabledState or its underlying type, and the catch
				// returns defaultValue.
				if (EnumConvert.TryParse(data, out CALTETIXStationLineParameter.EnabledState? dataState))
					data = dataState.Value;

				CALTETIXStationLineParameter.EnabledState correctedState = (CALTETIXStationLineParameter.EnabledState)data;
				if (correctedState == CALTETIXStationLineParameter.EnabledState.Default)
					return defaultValue;
				if (correctedState == CALTETIXStationLineParameter.EnabledState.Disabled)
					return false;
				if (correctedState == CALTETIXStationLineParameter.EnabledState.Enabled)
					return true;

				// value was invalid, somehow.
				return defaultValue;
			}
			catch (Exception)
			{
				return defaultValue;
			}
		}


		#region TranslateData - different types of TryString



		/// <summary>
		/// Return the actual string value from a db enumed EnabledState.
		/// </summary>
		public static string TranslateData__EnabledState(object data, CALTETIXStationLineParameter.EnabledState defaultValue = CALTETIXStationLineParameter.EnabledState.Disabled)
		{
			// The default is passed as its name with underscores removed.
			return TranslateData_Enum<CALTETIXStationLineParameter.EnabledState>(data, defaultValue.ToString().RemoveUnderscoresFromText());
		}

		/// <summary>
		/// Return the actual string value from a db enumed AddressType.
		/// </summary>
		public static string TranslateData__AddressType(object data, CALTETIXStationLineParameter.AddressType defaultValue = CALTETIXStationLineParameter.AddressType.Default)
		{
			return TranslateData_Enum<CALTETIXStationLineParameter.AddressType>(data, defaultValue.ToString().RemoveUnderscoresFromText());
		}

		/// <summary>
		/// Return the actual string value from a db enumed TransportType.
		/// </summary>
		public static string TranslateData__TransportType(object data, CALTETIXStationLineParameter.TransportType defaultValue = CALTETIXStationLineParameter.TransportType.TLS)
		{
			return TranslateData_Enum<CALTETIXStationLineParameter.TransportType>(data, defaultValue.ToString().RemoveUnderscoresFromText());
		}

		/// <summary>
		/// Return the actual string value from a db enumed Enum. Returns defaultValue if there is no data or it cannot be read.
		/// </summary>
		public static string TranslateData_Enum<T>(object data, string defaultValue) where T : struct, IConvertible
		{
			// Null data returns the default without trying to parse.
			if (data == null)
				return defaultValue.ToString();
			try
			{
				if (EnumConvert.TryParse(data, out T? dataResult))
					data = dataResult.Value;
				
				// get the name of the chosen enum value
				string name = Enum.GetName(typeof(T), data)?.RemoveUnderscoresFromText();

				return name;
			}
			catch (Exception)
			{
				return defaultValue.ToString();
			}
		}
		#endregion TryStrings


	}  // class
} // namespace
