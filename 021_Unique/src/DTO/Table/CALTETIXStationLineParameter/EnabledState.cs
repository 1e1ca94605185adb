/*
 * Three-state switch where Default 0 stands apart from Enabled 1 and Disabled 2.
 */
using System;

namespace Unique.DTO.Table.CALTETIXStationLineParameter
{
	[Serializable]
	public enum EnabledState : byte
	{
		Default = 0,
		Enabled = 1,
		Disabled = 2,
	}
}
