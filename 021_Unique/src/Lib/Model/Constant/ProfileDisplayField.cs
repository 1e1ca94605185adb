namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ProfileDisplayField.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ProfileDisplayField
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ProfileDisplayField";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.ProfileGUID, Field.DisplayKey, Field.Table_Name, Field.Field_Name, Field.Read_Only, Field.Visible, Field.Position, Field.Column_Width, Field.Hidden_In_Search };
	
		/// <summary>
		/// Nine column names with no GUID. Fields lists them in declaration order, with ProfileGUID
		/// at index 0 and Hidden_In_Search at index 8.
		/// </summary>
		public static class Field
		{
			public const string ProfileGUID = "ProfileGUID";
			public const string DisplayKey = "DisplayKey";
			/// <summary>
			/// Underscored here, while ProfileFieldRequired spells this column TableName, so use
			/// each table's own constant.
			/// </summary>
			public const string Table_Name = "Table_Name";
			public const string Field_Name = "Field_Name";
			public const string Read_Only = "Read_Only";
			public const string Visible = "Visible";
			public const string Position = "Position";
			public const string Column_Width = "Column_Width";
			public const string Hidden_In_Search = "Hidden_In_Search";
		}
	}
}
