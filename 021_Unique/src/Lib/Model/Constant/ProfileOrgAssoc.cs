namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ProfileOrgAssoc.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ProfileOrgAssoc
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ProfileOrgAssoc";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ProfileGUID, Field.OrganizationGUID };
	
		/// <summary>
		/// Column names of ProfileOrgAssoc. OrganizationGUID is spelled out in full here, as in
		/// PublicOrganizationAccountView and Segment. No shorter form is defined.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ProfileGUID = "ProfileGUID";
			public const string OrganizationGUID = "OrganizationGUID";
		}
	}
}
