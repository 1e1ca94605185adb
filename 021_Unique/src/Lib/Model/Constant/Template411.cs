/*
 * Defines name constants for three Template411 tables: the template itself, its column mapping and
 * its site associations. Each has a Fields array listing its constants in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
	public static class Template411
	{
		public const string TableName = "Template411";
		public static readonly string[] Fields = new[] { Field.GUID, Field.Template_Name, Field.Format_411, Field.Path, Field.File_Name, Field.Use_Phone_Book, Field.Show_Header, Field.Run_On_Schedule };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Template_Name = "Template_Name";
			public const string Format_411 = "Format_411";
			public const string Path = "Path";
			public const string File_Name = "File_Name";
			public const string Use_Phone_Book = "Use_Phone_Book";
			public const string Show_Header = "Show_Header";
			public const string Run_On_Schedule = "Run_On_Schedule";
		}
	}

	public static class Template411_ColumnMapping
	{
		public const string TableName = "Template411_ColumnMapping";
		/// <summary>
		/// Six columns; Sort_Index sits between the Interface411GUID column and the Table_Name and
		/// Field_Name pair.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.Interface411GUID, Field.Sort_Index, Field.Table_Name, Field.Field_Name, Field.Custom_Name };
		public static class Field
		{
			public const string GUID = "GUID";
			/// <summary>
			/// The column is named Interface411GUID even though TableName and the class name use
			/// Template411, so callers must use this exact string.
			/// </summary>
			public const string Interface411GUID = "Interface411GUID";
			public const string Sort_Index = "Sort_Index";
			public const string Table_Name = "Table_Name";
			public const string Field_Name = "Field_Name";
			public const string Custom_Name = "Custom_Name";
		}
	}

	public static class Template411_SiteAssoc
	{
		public const string TableName = "Template411_SiteAssoc";
		public static readonly string[] Fields = new[] { Field.GUID, Field.Interface411GUID, Field.SiteGUID };
		public static class Field
		{
			public const string GUID = "GUID";
			/// <summary>
			/// Same Interface411GUID value as in Template411_ColumnMapping; each class declares its
			/// own copy.
			/// </summary>
			public const string Interface411GUID = "Interface411GUID";
			public const string SiteGUID = "SiteGUID";
		}
	}
}
