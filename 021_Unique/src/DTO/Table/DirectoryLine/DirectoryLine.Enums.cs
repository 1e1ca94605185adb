using Unique.DTO.Table.NumberPlanListing;
using Unique.Utilities;

namespace Unique.DTO.Table.DirectoryLine
{
	/// <summary>
	/// Enumeration variable
	/// Options for the type of publishing of a directory line.
	/// </summary>
	public enum PublishOptions : byte
	{
		/// <summary>
		/// Published is 0, so an unset line reads as published.
		/// </summary>
		Published = 0,
		Non_Published = 1,
		Classified = 2,
		Temporary = 3,
		Alternate = 4,
		// Named by 001 FrmDirectoryLineListings (a new listing starts as a frozen copy); the next free value.
		FrozenCopy = 5,
		// Named by 018 Organization's directory export, which leaves call-only listings out of the directory; the next free value.
		CallOnly = 6
	}

	/// <summary>
	/// Status values of a directory line
	/// </summary>
	public enum Status : byte
	{
		/// <summary>
		/// Active is 0, so an unset line reads as active.
		/// </summary>
		Active = 0,
		Suspended = 1
	}
}
