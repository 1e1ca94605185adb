namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ProfileAdministrator.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ProfileAdministrator
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ProfileAdministrator";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.AdministratorProfileGUID, Field.ProfileGUID };
	
		/// <summary>
		/// Fields holds only these two names and no GUID, so code that expects a GUID column in
		/// every Fields list does not apply to this table.
		/// </summary>
		public static class Field
		{
			public const string AdministratorProfileGUID = "AdministratorProfileGUID";
			public const string ProfileGUID = "ProfileGUID";
		}
	}
}
