/*
 * Lists the SubscriberNotesView view name and its column names as constants; DTOBasic uses them in
 * its column attributes, and SchemaName repeats the same strings, so the two have to change
 * together.
 */
namespace Unique.DTO.View.SubscriberNotesView
{
	public class SchemaDef
	{ 
		public const string TableOrViewName = "SubscriberNotesView";
		public const string FdGUID = "GUID";
		public const string FdFirstName = "First_Name";
		public const string FdLastName = "Last_Name";
		public const string FdNoteText = "Note_Text";
		public const string FdNoteSubject = "Note_Subject";
		public const string FdNoteCategory = "Note_Category";
		public const string FdNoteCreatedBy = "Note_Created_By";
		public const string FdNoteCreationDate = "Note_Creation_Date";
		public const string FdSite = "Site";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdDisabled = "Disabled";
	}
}
