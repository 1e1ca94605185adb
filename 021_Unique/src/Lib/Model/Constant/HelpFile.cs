/*
 * Names the help file table and its columns, listed in Fields and again as Field constants in the
 * same order.
 */
namespace Unique.Lib.Model.Constant {
	public static class HelpFile {
		/// <summary>
		/// The table name is the plural HelpFiles, unlike the class name, so queries must use this
		/// constant rather than the class name.
		/// </summary>
		public const string TableName = "HelpFiles";
		public static readonly string[] Fields = new string[] {
			"GUID",
			"HelpCategoryGUID",
			"Name",
			"NameType",
			"Extension",
			"Description",
			"FileData",
			"SortOrder",
			"NoteHeight"

		};

		public static class Field {
			public const string GUID = "GUID";
			public const string HelpCategoryGUID = "HelpCategoryGUID";
			public const string Name = "Name";
			public const string NameType = "NameType";
			public const string Extension = "Extension";
			public const string Description = "Description";
			public const string FileData = "FileData";
			public const string SortOrder = "SortOrder";
			public const string NoteHeight = "NoteHeight";
		}
	}
}
