/*
 * Names the help link table and its columns, in Fields and as Field constants; they match
 * HelpFile's columns except that Extension and FileData are absent.
 */
namespace Unique.Lib.Model.Constant {
	public static class HelpLink {
		/// <summary>
		/// The plural HelpLinks, unlike the class name.
		/// </summary>
		public const string TableName = "HelpLinks";
		public static readonly string[] Fields = new string[] {
			"GUID",
			"HelpCategoryGUID",
			"Name",
			"NameType",
			"Description",
			"SortOrder",
			"NoteHeight"
		};

		public static class Field {
			public const string GUID = "GUID";
			public const string HelpCategoryGUID = "HelpCategoryGUID";
			public const string Name = "Name";
			public const string NameType = "NameType";
			public const string Description = "Description";
			public const string SortOrder = "SortOrder";
			public const string NoteHeight = "NoteHeight";
		}
	}
}
