using System;

namespace Unique.DTO.Table.CALTETIXConfigFileDataEntry
{
	/// <summary>
	/// Standard is 0, so an unset key type reads as a plain XML element. Add new kinds after
	/// Ignore.
	/// </summary>
	[Serializable]
	public enum ConfigEntryKeyType : byte
	{
		/// <summary>The config file data element is a standard XML element</summary>
		Standard = 0,

		/// <summary>The config file data element contains a file name</summary>
		File_Name = 1,

		/// <summary>The config file data element is a CDATA node</summary>
		CDATA = 2,

		/// <summary>The config file data element is a comment</summary>
		Comment = 3,

		/// <summary>The config file data element is a XML starting element with optional ending element</summary>
		Start_Element = 4,

		/// <summary>Used in comparison for something that needs to be ignored</summary>
		Ignore = 5
	}
}
