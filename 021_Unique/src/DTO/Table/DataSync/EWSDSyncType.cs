using System;

namespace Unique.DTO.Table.DataSync
{
	/// <summary>
	/// Enumeration variable
	/// Constant variables for EWSD Sync Type
	/// </summary>
	[Serializable]

	public enum EWSDSyncType : byte
	{
		/// <summary>
		/// This value is used in reports and lookup,  must not start below 100.
		/// Change this value if you update: EWSDSyncTypeUbound.
		/// </summary>
		Port_Sync = 100,
		FKM_Sync = 101,
		Set_Device_Sync = 102,
		Hunt_Group_Sync = 103,
		Time_Sync = 104,


		//REMAIN THIS АS THE BOTTOMOST VALUE
		EWSDSyncTypeLbound = 100,
		/// <summary>
		/// This must name the last real member. With Lbound sharing 100 with Port_Sync, the range
		/// spans 100 to 104, which is five sync types.
		/// </summary>
		EWSDSyncTypeUbound = Time_Sync

	}
}
