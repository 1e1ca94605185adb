namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ProfileSiteAssoc.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ProfileSiteAssoc
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ProfileSiteAssoc";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ProfileGUID, Field.SiteGUID };
	
		/// <summary>
		/// Same three-column shape as ProfileOrgAssoc, with SiteGUID in place of OrganizationGUID.
		/// The string equals SiteGUID in PublicOrganizationAccountView and RMSubMain.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ProfileGUID = "ProfileGUID";
			public const string SiteGUID = "SiteGUID";
		}
	}
}
