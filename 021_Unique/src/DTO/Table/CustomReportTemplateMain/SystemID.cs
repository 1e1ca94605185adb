/*
 * Report system identifier; Orders_And_Troubles at 0 is its only member.
 */
using System;

namespace Unique.DTO.Table.CustomReportTemplateMain
{
	[Serializable]
	public enum SystemID : short
	{
		Orders_And_Troubles = 0,
	}
}
