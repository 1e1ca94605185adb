namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the PublicOrganizationAccountView.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class PublicOrganizationAccountView
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "PublicOrganizationAccountView";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.Public_Organization_Name, Field.Organization_Name, Field.Site, Field.Account_Number, Field.Charge_Type, Field.Billing_Start_Date, Field.Billing_End_Date, Field.SiteGUID, Field.OrganizationGUID, Field.BillingAccountGUID };
	
		/// <summary>
		/// Eleven column names. The same strings also appear as separate constants in
		/// PublicOrganization, ProfileSiteAssoc and ProfileOrgAssoc.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Public_Organization_Name = "Public_Organization_Name";
			public const string Organization_Name = "Organization_Name";
			public const string Site = "Site";
			public const string Account_Number = "Account_Number";
			public const string Charge_Type = "Charge_Type";
			/// <summary>
			/// The two billing dates sit at indexes 6 and 7 of Fields. The three GUID-named columns
			/// after them take indexes 8 to 10.
			/// </summary>
			public const string Billing_Start_Date = "Billing_Start_Date";
			public const string Billing_End_Date = "Billing_End_Date";
			public const string SiteGUID = "SiteGUID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string BillingAccountGUID = "BillingAccountGUID";
		}
	}
}
