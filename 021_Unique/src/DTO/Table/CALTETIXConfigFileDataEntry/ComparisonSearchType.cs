using System;

namespace Unique.DTO.Table.CALTETIXConfigFileDataEntry
{
	/// <summary>
	/// The members come in complementary pairs: Is_Empty and Has_Data, Equals and Does_Not_Equal.
	/// For Equals, " Abc " matches "abc" after trimming and ignoring case. None 0 is the unset
	/// value.
	/// </summary>
	[Serializable]
	public enum ComparisonSearchType : byte
	{
		/// <summary>Not used</summary>
		None = 0,

		/// <summary>A matching item must be found in the included collection</summary>
		Exists_In_Collection = 1,

		/// <summary>A matching item must NOT be found in the included collection</summary>
		Not_In_Collection = 2,

		/// <summary>The trimmed priority data must be empty.  Whitesapce and single empty quotes will be considered empty</summary>
		Is_Empty = 3,

		/// <summary>The trimmed priority data must not be empty.  Whitesapce and single empty quotes will be considered empty</summary>
		Has_Data = 4,

		/// <summary>The trimmed priority data will be case insensitively equivelent to another document's data</summary>
		Equals = 5,

		/// <summary>The trimmed priority data will not be case insensitively equivelent to another document's data</summary>
		Does_Not_Equal = 6
	}
}
