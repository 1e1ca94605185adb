namespace Unique.DTO.Table.BillingAccount
{
	/// <summary>
	/// Specifies how the billing account should be delivered to the receiving party.
	/// </summary>
	public enum DeliveryOption : byte
	{
		/// <summary>
		/// The entire bill document will be sent.
		/// </summary>
		Entire_Bill = 0,

		/// <summary>
		/// Only sends a notification to the receiver that the bill is available.
		/// </summary>
		Notification_Only = 1,

		/// <summary>
		/// Do not send any notification to anyone I repeat: Do NOT send any notification.
		/// </summary>
		None = 2
	}
}
