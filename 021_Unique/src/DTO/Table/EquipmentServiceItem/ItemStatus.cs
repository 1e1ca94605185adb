/*
 * Equipment service item availability: Existing 0 or Unavailable 1.
 */
using System;

namespace Unique.DTO.Table.EquipmentServiceItem
{
	[Serializable]
	public enum ItemStatus : byte
	{
		Existing = 0,
		Unavailable = 1,
	}
}
