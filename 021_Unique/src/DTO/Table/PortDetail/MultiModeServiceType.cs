/*
 * Which service a multi-mode port carries: both, analog only, or digital only.
 */
using System;

namespace Unique.DTO.Table.PortDetail
{
	[Serializable]
	public enum MultiModeServiceType : byte
	{
		Both = 0,
		Analog_Only = 1,
		Digital_Only = 2,
	}
}
