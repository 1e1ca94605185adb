namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ProfileDisplayGroup.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ProfileDisplayGroup
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ProfileDisplayGroup";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ProfileGUID, Field.DisplayKey, Field.Use_Custom_Display };
	
		/// <summary>
		/// Column names of ProfileDisplayGroup. ProfileGUID and DisplayKey match the strings in
		/// ProfileDisplayField, but each class keeps its own copy of them.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ProfileGUID = "ProfileGUID";
			public const string DisplayKey = "DisplayKey";
			public const string Use_Custom_Display = "Use_Custom_Display";
		}
	}
}
