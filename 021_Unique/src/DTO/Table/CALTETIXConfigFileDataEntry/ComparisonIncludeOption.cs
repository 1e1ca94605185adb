/*
 * Decides when a config entry joins a comparison; 0 is Always, 3 is Disabled.
 */
using System;

namespace Unique.DTO.Table.CALTETIXConfigFileDataEntry
{
	[Serializable]
	public enum ComparisonIncludeOption : byte
	{
		Always = 0,
		If_Matching = 1,
		If_No_Match = 2,
		Disabled = 3
	}
}
