namespace Unique.DTO.Table.Billing
{
	/// <summary>
	/// The billing systems the "Official Billing System" setting names.
	/// </summary>
	public enum OfficialBillingSystem : byte
	{
		Classic = 0,
		Dynamic = 1,
		Hybrid = 2,
	}
}
