using System;
using System.Linq;

namespace Unique.DTO.Table.MatchSource
{
	/// <summary>
	/// This is a separate type from BulkImportProject.ExistingRecordAction, and the same byte means
	/// different actions there. For example, 1 is Log_Error here but Overwrite_If_Possible there.
	/// </summary>
	public enum ExistingRecordAction : byte
	{
		/// <summary>
		/// Use the system defaults.  </summary>
		System_Default = 0, //Will instert the record if a duplicate record was found
		/// <summary>
		/// Log and acknowledge the duplicate(s) found</summary>
		Log_Error = 1, //Will Log and Acknowledge the PK duplicate(s) found
		/// <summary>
		/// Replace the existing record(s) found</summary>
		Overwrite = 2, //Will Replace any PK duplicates found
		/// <summary>
		/// Ignore duplicate(s) and move on</summary>
		Ignore = 3 //Will Ignore duplicate(s)
	}

	/// <summary>
	/// A link must be defined as either required or read only.
	/// </summary>
	public enum FieldLinkType : byte
	{
		/// <summary>
		/// Field_Must_Match is 0, so an unset link requires the fields to match.
		/// </summary>
		Field_Must_Match = 0,
		Fill_Child_from_Parent = 1
	}

	/// <summary>
	/// Standard is 0, so an unset record reads as standard, not partial.
	/// </summary>
	public enum ProcessedRecordType : byte
	{
		Standard = 0,
		Disjointed_Partial_Record = 1,
	}

	/// <summary>
	/// Defines the format the data will be read to the destination object.
	/// </summary>
	public enum SourceDataType : byte
	{
		/// <summary>
		/// Parse the data based on character position.
		/// Generally used for source records of a fixed length.
		/// </summary>
		Fixed_Position = 0,

		/// <summary>
		/// Split each data element based on the defined delimiter(s).
		/// Source data providers separate each element of data with a defined character e.g.; 
		/// Tabbed Text, SMDR, etc.
		/// </summary>
		Delimited = 1,

		/// <summary>
		/// Parse the relavent tags and the attributes use to hold the data
		/// Source data proveders create a XML data structure with xml tags that
		/// specify what each are and what the data is that sits within that tag.
		/// </summary>
		XML = 2,

		/// <summary>
		/// Very similar to Fixed_Position, splits the data from each line in the same fashion by character position.
		/// This option will also strip off any ASCII Control Chracters e.g.; cut, paste, whatnot
		/// Generally used for strait full page data printouts from a machines screen.
		/// </summary>
		VT100 = 3,
	}

	/// <summary>
	/// For example, source character 'A' becomes 65 under ASCII_Decimal_Code and 41 under
	/// ASCII_Hex_Code. Text compares it unchanged.
	/// </summary>
	public enum TranslationType : byte
	{
		/// <summary>
		/// A source system field is to be compared to a textual string of data, no translatio required.
		/// </summary>
		Text = 0,

		/// <summary>
		/// A source system field is to be compared to ASCII Code in base 10.
		/// System translates the source data to ASCII Decimal, then compares to this data.
		/// </summary>
		ASCII_Decimal_Code = 1,

		/// <summary>
		/// A source system field is to be compared to ASCII Code in hexidecimal.
		/// System translates the source data to ASCII HEX, then compares to this data.
		/// </summary>
		ASCII_Hex_Code = 2
	}
}
