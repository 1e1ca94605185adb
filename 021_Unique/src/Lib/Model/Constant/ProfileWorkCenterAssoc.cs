namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ProfileWorkCenterAssoc.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ProfileWorkCenterAssoc
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "Profile_Work_Center_Association";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ProfileGUID, Field.WorkCenterGUID };
	
		/// <summary>
		/// Column names of ProfileWorkCenterAssoc, in Fields order: the row GUID, ProfileGUID and
		/// WorkCenterGUID. As consts, the values are compiled into callers.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ProfileGUID = "ProfileGUID";
			public const string WorkCenterGUID = "WorkCenterGUID";
		}
	}
}
