/*
 * SNMP authentication protocol; Unknown 0 is distinct from the explicit none at 1.
 */
using System;

namespace Unique.DTO.Table.NetworkDevice
{
	[Serializable]
	public enum SnmpAuthenticationProtocol : byte
	{
		Unknown = 0,
		none = 1,
		SHA1 = 2,
		MD5 = 3,
	}
}
