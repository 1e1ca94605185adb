namespace Unique.DTO.Table.CustomerCodeEmailSendTo
{
	/// <summary>
	/// Enumeration variable
	/// Describes the types of emails
	/// </summary>
	public enum EmailType : byte
	{
		/// <summary>
		/// All is 0, so an unset email type covers every type.
		/// </summary>
		All = 0,
		Funding = 1,
		Summary = 2,
		Global = 3,
	}
}
