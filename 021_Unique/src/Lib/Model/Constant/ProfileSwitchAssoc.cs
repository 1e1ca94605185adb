namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ProfileSwitchAssoc.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ProfileSwitchAssoc
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "Profile_Switch_Associations";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ProfileGUID, Field.SwitchGUID, Field.Grant_SMA_Permission };
	
		/// <summary>
		/// Column names of ProfileSwitchAssoc. SwitchGUID is all upper-case here, while
		/// PrimaryNumberOnSet spells its column SwitchGuid, so use each table's constant.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ProfileGUID = "ProfileGUID";
			public const string SwitchGUID = "SwitchGUID";
			/// <summary>
			/// Listed last in Fields, at index 3.
			/// </summary>
			public const string Grant_SMA_Permission = "Grant_SMA_Permission";
		}
	}
}
