/*
 * How items costing zero are billed: not at all, one-time, or recurring.
 */
using System;

namespace Unique.DTO.Table.EquipmentServiceType
{
	[Serializable]
	public enum ZeroCostBillingPolicy : byte
	{
		Do_Not_Bill = 0,
		Bill_as_One_Time_Charge = 1,
		Bill_as_Recurring_Charge = 2,
	}
}
