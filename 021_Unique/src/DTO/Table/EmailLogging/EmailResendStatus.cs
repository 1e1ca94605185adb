namespace Unique.DTO.Table.EmailLogging
{
	public enum EmailResendStatus : byte
	{
		/// <summary>
		/// Not_Resent is 0, so a new log entry reads as not resent.
		/// </summary>
		Not_Resent = 0, // Unknown or may not be relevant
		Resend_Successful = 1, // The report was resent and was a success
		Resend_Failed = 2, // The report was resent and failed
	}
}
