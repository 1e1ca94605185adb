using System;

namespace Unique.DTO.Table.PortDetail
{
	/// <summary>
	/// Unknown is 4, not 0, so an unset card type reads as Analog. Codes are not grouped by kind;
	/// Multi_Mode_Analog_Digital comes after Unknown.
	/// </summary>
	[Serializable]
	public enum CardType : byte
	{
		/// <summary>
		/// Physicial ports are either analog in their service.
		/// </summary>
		Analog = 0,

		/// <summary>
		/// Physicial ports are either Digital in their service.
		/// </summary>
		Digital = 1,

		/// <summary>
		/// Physicial ports are either ISDN in their service.
		/// </summary>
		ISDN = 2,

		/// <summary>
		/// Physicial ports are either IP in their service.
		/// </summary>
		IP = 3,

		/// <summary>
		/// System has not determined which service is assoicated to this port
		/// this happens whe the port was added without its physicial ports,
		/// </summary>
		Unknown = 4,

		/// <summary>
		/// Physicial ports are either in both in their service.
		/// </summary>
		Multi_Mode_Analog_Digital = 5,
	}
}
