using System;

namespace Unique.DTO.Table.DynamicBillingCustomReportSection
{
	[Serializable]
	public enum SectionStyle : byte
	{
		/// <summary>
		/// Tabular_Record_with_Header is 0, so an unset section is tabular.
		/// </summary>
		Tabular_Record_with_Header = 0, // Standard tabular report format with column headers
		Raw_Text = 1 // Raw data in a text format (used for file generation such as the bank payment deposit file)
	}
}
