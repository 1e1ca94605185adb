using System;

namespace Unique.DTO.Table.CustomerCodeAccountAssoc
{
	/// <summary>
	/// Enumeration variable
	/// Show the different customer code account statuses
	/// </summary>
	[Serializable]
	public enum CustomerAccountStatus : int
	{
		/// <summary>
		/// Active is 0, so an unset association reads as active.
		/// </summary>
		Active = 0,
		Pending = 1,
		Inactive = 2
	}
}
