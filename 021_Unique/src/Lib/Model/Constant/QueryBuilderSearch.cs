namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the QueryBuilderSearch.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class QueryBuilderSearch
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "QueryBuilderSearch";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ActionKey, Field.UserGUID, Field.Search_Name, Field.SearchText, Field.Last_Used_Date, Field.Is_Saved };
	
		/// <summary>
		/// Column names of QueryBuilderSearch. Fields lists all seven in declaration order.
		/// Search_Name and SearchText differ in underscore use, so each must be copied exactly as
		/// written.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ActionKey = "ActionKey";
			public const string UserGUID = "UserGUID";
			public const string Search_Name = "Search_Name";
			public const string SearchText = "SearchText";
			public const string Last_Used_Date = "Last_Used_Date";
			public const string Is_Saved = "Is_Saved";
		}
	}
}
