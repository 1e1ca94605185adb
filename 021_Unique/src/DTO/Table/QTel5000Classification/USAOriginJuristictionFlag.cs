/*
 * USA origin jurisdiction flags numbered 1 to 14 with no zero member, so an unset field holds 0
 * and matches no name; from 6 on, each member names a destination.
 */
using System;

namespace Unique.DTO.Table.QTel5000Classification
{
	[Serializable]
	public enum USAOriginJuristictionFlag : byte
	{
		local = 1,
		intrastate_intraLATA = 2,
		interstate_intraLATA_US_mainland_only = 3,
		intrastate_interLATA_US_mainland_only = 4,
		interstate_interLATA_US_mainland_only = 5,
		to_US_mainland_from_AK_HI_GU_NN_and_PR_VI = 6,
		to_Canada = 7,
		to_Mexico = 8,
		to_Alaska_from_US_mainland_HI_GU_NN_and_PR_VI = 9,
		to_Hawaii_GU_NN_from_US_mainland_AK_and_PR_VI = 10,
		to_non_US_Caribbean = 11,
		to_information = 12,
		to_PR_VI_from_US_mainland_AK_HI_GU_and_NN = 13,
		to_overseas = 14
	}
}
