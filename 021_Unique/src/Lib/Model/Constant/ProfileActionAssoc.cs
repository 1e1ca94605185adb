namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ProfileActionAssoc.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ProfileActionAssoc
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ProfileActionAssoc";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ProfileGUID, Field.ActionKey, Field.Enabled, Field.Visible };
	
		/// <summary>
		/// Column names of ProfileActionAssoc. Enabled and Visible carry the same strings as in
		/// ProfileMenuAssoc. Renaming a column in one table does not change the other's constants.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ProfileGUID = "ProfileGUID";
			public const string ActionKey = "ActionKey";
			public const string Enabled = "Enabled";
			public const string Visible = "Visible";
		}
	}
}
