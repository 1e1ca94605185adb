using System;

namespace Unique.DTO.Table.SearchTypes
{
	/// <summary>
	/// Enumeration variable
	/// Describes the different types of search
	/// </summary>
	[Serializable]
	public enum SearchType : byte
	{
		/// <summary>
		/// Contains is 0, so an unset search type matches substrings, not exact values.
		/// </summary>
		Contains = 0,
		Equal_To = 1,
		Greater_Than_Or_Equal = 2,
		Less_Than_Or_Equal = 3,
		Between = 4,
		Begins_With = 5,
		Is_Empty = 6,
		Has_Data = 7,
		Not_Contains = 8,
		Not_Equal = 9
	}
}
