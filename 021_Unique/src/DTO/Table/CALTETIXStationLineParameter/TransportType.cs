/*
 * Transport choice for a line, from Default 0 to UDP_ONLY 5.
 */
using System;

namespace Unique.DTO.Table.CALTETIXStationLineParameter
{
	[Serializable]
	public enum TransportType : byte
	{
		Default = 0,
		DNS_NAPTR = 1,
		TCP_Preferred = 2,
		TCP_ONLY = 3,
		TLS = 4,
		UDP_ONLY = 5
	}
}
