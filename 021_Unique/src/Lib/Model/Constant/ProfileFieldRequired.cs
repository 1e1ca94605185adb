namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ProfileFieldRequired.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ProfileFieldRequired
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ProfileFieldRequired";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ProfileGUID, Field.TableName, Field.FieldName, Field.Required, Field.VersionStamp };
	
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ProfileGUID = "ProfileGUID";
			/// <summary>
			/// Inside Field this names the column "TableName", while the outer
			/// ProfileFieldRequired.TableName is the table name. Write Field.TableName for the
			/// column so the two are not mixed up.
			/// </summary>
			public const string TableName = "TableName";
			public const string FieldName = "FieldName";
			public const string Required = "Required";
			public const string VersionStamp = "VersionStamp";
		}
	}
}
