/*
 * Port start option: Ground 0, Loop 1, Unknown 2.
 */
using System;

namespace Unique.DTO.Table.PortDetail
{
	[Serializable]
	public enum StartOption : byte
	{
		Ground = 0,
		Loop = 1,
		Unknown = 2,
	}
}
