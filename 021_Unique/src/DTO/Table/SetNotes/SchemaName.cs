/*
 * Returns the SetNotes table name and its five column names, each prefixed with "SetNotes." only
 * when includeTableName is true.
 */
namespace Unique.DTO.Table.SetNotes {

public class SchemaName {
	public string TableOrViewName()
       {
           return "SetNotes";
       }
	
	/// <summary>
	/// SetMain and SetTemplate also have a GUID column, so FnGUID(true), which gives
	/// "SetNotes.GUID", keeps joins unambiguous.
	/// </summary>
	public string FnGUID( bool includeTableName = false )
	{
		string fieldName = "GUID";
		if ( includeTableName )
		{
			fieldName = "SetNotes" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMainGUID( bool includeTableName = false )
	{
		string fieldName = "SetMainGUID";
		if ( includeTableName )
		{
			fieldName = "SetNotes" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// The method name has no underscores but the column does: FnDateOfNote() returns
	/// "Date_Of_Note".
	/// </summary>
	public string FnDateOfNote( bool includeTableName = false )
	{
		string fieldName = "Date_Of_Note";
		if ( includeTableName )
		{
			fieldName = "SetNotes" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnNoteText( bool includeTableName = false )
	{
		string fieldName = "Note_Text";
		if ( includeTableName )
		{
			fieldName = "SetNotes" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnAuthor( bool includeTableName = false )
	{
		string fieldName = "Author";
		if ( includeTableName )
		{
			fieldName = "SetNotes" + "." + fieldName;
		}
		return fieldName;
	}
}
}
