namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the RecentRecordsByUser.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class RecentRecordsByUser
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "RecentRecordsByUser";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.UserGUID, Field.Title, Field.Url, Field.SchemaKey, Field.Last_Used };
	
		/// <summary>
		/// Column names of RecentRecordsByUser. Last_Used is a different string from Last_Used_Date
		/// in QueryBuilderSearch; the two tables share only GUID and UserGUID.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string UserGUID = "UserGUID";
			public const string Title = "Title";
			public const string Url = "Url";
			public const string SchemaKey = "SchemaKey";
			public const string Last_Used = "Last_Used";
		}
	}
}
