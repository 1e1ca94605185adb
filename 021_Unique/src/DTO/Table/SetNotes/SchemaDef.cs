/*
 * SetNotes table and column names as constants; FdDateOfNote and FdNoteText hold the underscored
 * forms "Date_Of_Note" and "Note_Text".
 */
namespace Unique.DTO.Table.SetNotes {

public class SchemaDef
{
	public const string TableOrViewName = "SetNotes";
	public const string FdGUID = "GUID";
	public const string FdSetMainGUID = "SetMainGUID";
	public const string FdDateOfNote = "Date_Of_Note";
	public const string FdNoteText = "Note_Text";
	public const string FdAuthor = "Author";
}
}
