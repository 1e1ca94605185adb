/*
 * How a report cell fills with records; 0 lets it be determined automatically.
 */
using System;

namespace Unique.DTO.Table.CustomReportTemplateCell
{
	[Serializable]
	public enum DataFillBehavior : byte
	{
		Automatically_Determined = 0,
		Duplicate_Entire_Report = 1,
		New_Row_Per_Record = 2
	}
}
