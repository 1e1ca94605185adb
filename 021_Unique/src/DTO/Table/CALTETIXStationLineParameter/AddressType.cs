/*
 * How a line's server address is given: Default 0, FQDNIP 1 or DNSSRV 2.
 */
using System;

namespace Unique.DTO.Table.CALTETIXStationLineParameter
{
	[Serializable]
	public enum AddressType : byte
	{
		Default = 0,
		FQDNIP = 1,
		DNSSRV = 2,
	}
}
