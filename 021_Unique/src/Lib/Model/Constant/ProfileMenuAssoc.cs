namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ProfileMenuAssoc.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ProfileMenuAssoc
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ProfileMenuAssoc";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ProfileGUID, Field.SystemID, Field.MenuKey, Field.Enabled, Field.Visible };
	
		/// <summary>
		/// Column names of ProfileMenuAssoc. SystemID uses the capital-ID spelling shared with
		/// ProfileSystemAssoc. Copy these constants rather than retyping the strings, since casing
		/// differs from table to table.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ProfileGUID = "ProfileGUID";
			public const string SystemID = "SystemID";
			public const string MenuKey = "MenuKey";
			public const string Enabled = "Enabled";
			public const string Visible = "Visible";
		}
	}
}
