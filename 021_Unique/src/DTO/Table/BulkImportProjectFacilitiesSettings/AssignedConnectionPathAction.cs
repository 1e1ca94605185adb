/*
 * Action for an already assigned connection path during a facilities import; 0 is Default.
 */
using System;

namespace Unique.DTO.Table.BulkImportProjectFacilitiesSettings
{
	[Serializable]
	public enum AssignedConnectionPathAction : byte
	{
		Default = 0,
		Do_Not_Import = 1,
		Assign_As_Multichannel = 2,
	}
}
