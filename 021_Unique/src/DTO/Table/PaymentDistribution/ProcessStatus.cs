namespace Unique.DTO.Table.PaymentDistribution
{
	/// <summary>
	/// Enumeration variable
	/// The different statues the processing can be in
	/// </summary>
	public enum ProcessStatus : byte
	{
		/// <summary>
		/// Processing has not been started
		/// </summary>
		Waiting_To_Process,

		/// <summary>
		/// Waiting for all of the details to be processed
		/// </summary>
		Processing,

		/// <summary>
		/// All of the detials have been processed
		/// </summary>
		Completed,
	}
}
