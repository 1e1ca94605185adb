/*
 * Declares the settable line parameters of a station: registrar, proxy and backup server addresses
 * and ports, feature switches, certificate options and URLs, each with a public getter and setter
 * so an implementation can be filled one field at a time.
 */
using System;

namespace Unique.DTO.Table.CALTETIXStationLineParameter
{
	public interface ICaltetixLineParameter
	{
		Guid GUID { get; set; }

		string LineAccountReturned { get; set; }

		string LineLabel { get; set; }

		string LineKeys { get; set; }

		string PrimaryRegistrarAddress { get; set; }

		/// <summary>
		/// Kept as a nullable byte, not an enum type, so null means unset and any value from 0 to
		/// 255 is accepted without a check.
		/// </summary>
		byte? PrimaryRegistrarAddressType { get; set; }

		/// <summary>
		/// Ports are nullable int; nothing here bounds them to a port range.
		/// </summary>
		int? PrimaryRegistrarPort { get; set; }

		byte? PrimaryRegistrarTransportType { get; set; }

		string SecondaryRegistrarAddress { get; set; }

		int? SecondaryRegistrarPort { get; set; }

		string OutboundProxyAddress { get; set; }

		byte? OutboundProxyAddressType { get; set; }

		int? OutboundProxyPort { get; set; }

		byte? OutboundProxyTransportType { get; set; }

		byte? BackupServerEnabled { get; set; }

		string BackupServerAddress { get; set; }

		int? BackupServerPort { get; set; }

		string BackupServerOutboundProxyAddress { get; set; }

		int? RegistrationExpiry { get; set; }

		string VMAddress { get; set; }

		byte? MWIEnabled { get; set; }

		byte? InstantMsgEnabled { get; set; }

		byte? ShowMissedCall { get; set; }

		byte? OneTouchVM { get; set; }

		byte? OverrideServerCertificateValidation { get; set; }

		byte? ServerCertificateValidation { get; set; }

		byte? OverrideSystemCertificateFromPhone { get; set; }

		string PhoneCertificate { get; set; }

		/// <summary>
		/// UCM FIELDS MAPPED FROM UCM USER DATA ELSEWHERE
		/// </summary>
		string ServiceURL { get; set; }

		string CorporateDirectoryURL { get; set; }

		string IdleScreenURL { get; set; }

		string RefreshRate { get; set; }

		byte? SMPOutOfRangeTimer { get; set; }
	}
}
