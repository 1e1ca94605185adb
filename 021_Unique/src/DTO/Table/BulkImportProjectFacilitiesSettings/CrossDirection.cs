/*
 * Order in which cross connections are imported; 0 leaves it at Default.
 */
using System;

namespace Unique.DTO.Table.BulkImportProjectFacilitiesSettings
{
	[Serializable]
	public enum CrossDirection : byte
	{
		Default = 0,
		In_Order = 1,
		Reverse_Order = 2,
	}
}
