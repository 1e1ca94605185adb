/*
 * Holds the NoteCategory table name and its four column names, in matching order.
 */
namespace Unique.Lib.Model.Constant

{
	public static class NoteCategory
	{
		public const string TableName = "NoteCategory";

		/// <summary>
		/// SchemaKey is also a Notification column name.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"CategoryName",
			"SchemaKey",
			"NoteTemplateHTML"
		};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string CategoryName = "CategoryName";
			public const string SchemaKey = "SchemaKey";
			public const string NoteTemplateHTML = "NoteTemplateHTML";
		}
	}
}
