/*
 * Holds the Note table name and its eight ordered column names, in the same order in Fields and
 * Field.
 */
namespace Unique.Lib.Model.Constant

{
	public static class Note
	{
		public const string TableName = "Note";

		/// <summary>
		/// NoteText and NoteHTML are separate columns. RelatedRecordGUID and CategoryGUID are the
		/// last two.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"NoteText",
			"NoteDate",
			"Subject",
			"AuthorName",
			"NoteHTML",
			"RelatedRecordGUID",
			"CategoryGUID"
		};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string NoteText = "NoteText";
			public const string NoteDate = "NoteDate";
			public const string Subject = "Subject";
			public const string AuthorName = "AuthorName";
			public const string NoteHTML = "NoteHTML";
			public const string RelatedRecordGUID = "RelatedRecordGUID";
			public const string CategoryGUID = "CategoryGUID";
		}
	}
}
