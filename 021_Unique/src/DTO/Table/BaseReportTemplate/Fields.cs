namespace Unique.DTO.Table.BaseReportTemplate
{
	/// <summary>
	/// Enumeration variable
	/// All the BaseReportTemplate fields in a progressive array
	/// </summary>
	public enum Fields
	{
		/// <summary>
		/// Implicit positions run from GUID 0 to Heading_Text 2. Inserting a member shifts the
		/// later ones.
		/// </summary>
		GUID,
		Report_Name,
		Heading_Text
	}
}
