/*
 * Which data an equipment report category includes; All is 0.
 */
using System;

namespace Unique.DTO.Table.EquipmentReportCategory
{
	[Serializable]
	public enum IncludedData : byte
	{
		All = 0,
		One_Time_Cost_Only = 1,
		Quantity_Only = 2,
	}
}
