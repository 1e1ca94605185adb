using Unique.DTO.Table.AutoNumberSchema;
using Unique.DTO.Table.NumberPlanListing;

namespace Unique.DTO.Table.NumberPlanMain
{
	/// <summary>
	/// Enumeration variable
	/// Constant variables for NumberPlanMain DialPlanType column
	/// </summary>
	public enum DialPlanType : byte
	{
		/// <summary>
		/// Commercial is 0, so an unset plan reads as commercial.
		/// </summary>
		Commercial = 0,
		Standard = 1,
		Special = 2
	}

	public enum StandardDirectorySyncOption : byte
	{
		/// <summary>
		/// Do_Not_Link is 0, so an unset plan syncs nothing.
		/// </summary>
		Do_Not_Link = 0,
		Sync_All_Numbers = 1,
		Sync_Configured_Numbers = 2
	}
}
