/*
 * Compares all five columns. NoteText uses ordinal, case-sensitive string equality, two null
 * Authors count as a match, and DateOfNote equality compares ticks and ignores DateTimeKind.
 */
namespace Unique.DTO.Table.SetNotes {

public class Compare
{
	public static bool IsMatch(DTOBasic first, DTOBasic second )
	{
		if ( first.GUID != second.GUID )
			return false;
		if ( first.SetMainGUID != second.SetMainGUID )
			return false;
		if ( first.DateOfNote != second.DateOfNote )
			return false;
		if ( first.NoteText != second.NoteText )
			return false;
		if ( first.Author != second.Author )
			return false;

		return true;
	}
}
}
