namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the Profile_Main.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class Profile_Main
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "Profile_Main";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.Profile_Name, Field.Description, Field.Limit_By_Ownership, Field.Disabled };
	
		/// <summary>
		/// Column names of Profile_Main. Fields holds these five in declaration order. A constant
		/// added here is left out of anything that walks Fields unless it is also added there.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Profile_Name = "Profile_Name";
			public const string Description = "Description";
			public const string Limit_By_Ownership = "Limit_By_Ownership";
			public const string Disabled = "Disabled";
		}
	}
}
