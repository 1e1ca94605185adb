/*
 * Places a cell's data after (0) or before (1) its text.
 */
using System;

namespace Unique.DTO.Table.CustomReportTemplateCell
{
	[Serializable]
	public enum DataPosition : byte
	{
		After_Text = 0,
		Before_Text = 1,
	}
}
