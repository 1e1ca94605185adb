using Unique.Utilities;
using Unique.DTO.Table.AutoNumberSchema;

namespace Unique.DTO.Table.NumberPlanListing
{
	/// <summary>
	/// Enumeration variable
	/// Constant variables for Number type
	/// </summary>
	public enum NumberType : byte
	{
		/// <summary>
		/// DID is 0, so an unset number reads as DID.
		/// </summary>
		DID = 0,

		NonDID = 1,

		Reserved = 2
	}
}
