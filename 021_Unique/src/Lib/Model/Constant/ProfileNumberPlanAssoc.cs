namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ProfileNumberPlanAssoc.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ProfileNumberPlanAssoc
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ProfileNumberPlanAssoc";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ProfileGUID, Field.NumberPlanGUID };
	
		/// <summary>
		/// Three columns: the row GUID and two GUID-named columns. Fields lists them in this order,
		/// so GUID is at index 0 and NumberPlanGUID at index 2.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ProfileGUID = "ProfileGUID";
			public const string NumberPlanGUID = "NumberPlanGUID";
		}
	}
}
