using System;

namespace Unique.DTO.Table.QueryBuilderSearch
{
	/// <summary>
	/// Enumeration variable
	/// Describes the types of searches
	/// </summary>
	[Serializable]
	public enum TypeOfSearch : int
	{
		/// <summary>
		/// Simple is 0, so an unset search reads as simple.
		/// </summary>
		Simple = 0,
		Advanced = 1
	}
}
