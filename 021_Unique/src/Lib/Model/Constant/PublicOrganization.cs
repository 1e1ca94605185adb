namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the PublicOrganization.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class PublicOrganization
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "PublicOrganization";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.Public_Organization_Name };
	
		/// <summary>
		/// Two columns only. Public_Organization_Name is the same string as in
		/// PublicOrganizationAccountView, though that class declares its own copy.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Public_Organization_Name = "Public_Organization_Name";
		}
	}
}
