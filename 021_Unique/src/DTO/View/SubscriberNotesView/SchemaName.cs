/*
 * Returns the SubscriberNotesView name and its column names as strings; when includeTableName is
 * true, each Fn method prefixes "SubscriberNotesView." to the name. The methods are stateless
 * instance methods in the same shape as the SubscriberManagerAssocList SchemaName, so FnNoteText()
 * returns "Note_Text" and FnNoteText(true) returns "SubscriberNotesView.Note_Text". The strings
 * repeat those in this view's SchemaDef rather than referring to it.
 */
namespace Unique.DTO.View.SubscriberNotesView
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "SubscriberNotesView";
		}
		/// <summary>
		/// GUID is also a column name in other views, so passing true keeps it distinct when this
		/// view and another appear in one statement.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var sFieldName = "GUID";
			if (includeTableName)
			{
				sFieldName = "SubscriberNotesView." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnFirstName(bool includeTableName = false)
		{
			var sFieldName = "First_Name";
			if (includeTableName)
			{
				sFieldName = "SubscriberNotesView." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnLastName(bool includeTableName = false)
		{
			var sFieldName = "Last_Name";
			if (includeTableName)
			{
				sFieldName = "SubscriberNotesView." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnNoteText(bool includeTableName = false)
		{
			var sFieldName = "Note_Text";
			if (includeTableName)
			{
				sFieldName = "SubscriberNotesView." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnNoteSubject(bool includeTableName = false)
		{
			var sFieldName = "Note_Subject";
			if (includeTableName)
			{
				sFieldName = "SubscriberNotesView." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnNoteCategory(bool includeTableName = false)
		{
			var sFieldName = "Note_Category";
			if (includeTableName)
			{
				sFieldName = "SubscriberNotesView." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnNoteCreatedBy(bool includeTableName = false)
		{
			var sFieldName = "Note_Created_By";
			if (includeTableName)
			{
				sFieldName = "SubscriberNotesView." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnNoteCreationDate(bool includeTableName = false)
		{
			var sFieldName = "Note_Creation_Date";
			if (includeTableName)
			{
				sFieldName = "SubscriberNotesView." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnSite(bool includeTableName = false)
		{
			var sFieldName = "Site";
			if (includeTableName)
			{
				sFieldName = "SubscriberNotesView." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnSiteGUID(bool includeTableName = false)
		{
			var sFieldName = "SiteGUID";
			if (includeTableName)
			{
				sFieldName = "SubscriberNotesView." + sFieldName;
			}
			return sFieldName;
		} 
		/// <summary>
		/// Disabled is the last column and matches DTOBasic.Disabled; with true it returns
		/// "SubscriberNotesView.Disabled".
		/// </summary>
		public string FnDisabled(bool includeTableName = false)
		{
			var sFieldName = "Disabled";
			if (includeTableName)
			{
				sFieldName = "SubscriberNotesView." + sFieldName;
			}
			return sFieldName;
		}
	}
}
