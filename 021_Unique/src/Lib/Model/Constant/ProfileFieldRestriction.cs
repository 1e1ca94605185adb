namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ProfileFieldRestriction.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ProfileFieldRestriction
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ProfileFieldRestriction";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.ProfileGUID, Field.Table_Name, Field.Field_Name, Field.Restrict_Global_Changing, Field.Restrict_Order_Changing, Field.Restrict_Order_Viewing, Field.Restrict_Reporting };
	
		/// <summary>
		/// Seven column names with no GUID column in Fields. Table_Name and Field_Name use the
		/// underscored spelling also used by ProfileDisplayField.
		/// </summary>
		public static class Field
		{
			public const string ProfileGUID = "ProfileGUID";
			public const string Table_Name = "Table_Name";
			public const string Field_Name = "Field_Name";
			/// <summary>
			/// The four Restrict_ names sit at indexes 3 to 6 of Fields, after ProfileGUID,
			/// Table_Name and Field_Name.
			/// </summary>
			public const string Restrict_Global_Changing = "Restrict_Global_Changing";
			public const string Restrict_Order_Changing = "Restrict_Order_Changing";
			public const string Restrict_Order_Viewing = "Restrict_Order_Viewing";
			public const string Restrict_Reporting = "Restrict_Reporting";
		}
	}
}
