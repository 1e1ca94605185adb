namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the SecondaryDatabase.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class SecondaryDatabase
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "SecondaryDatabase";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.DatabaseName, Field.StartDate, Field.EndDate, Field.DbType, Field.Status, Field.VersionStamp };
	
		/// <summary>
		/// Column names of SecondaryDatabase. VersionStamp is the same string as in
		/// ProfileFieldRequired. StartDate and EndDate are camel-cased, unlike the underscored date
		/// names in other tables.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string DatabaseName = "DatabaseName";
			public const string StartDate = "StartDate";
			public const string EndDate = "EndDate";
			public const string DbType = "DbType";
			public const string Status = "Status";
			public const string VersionStamp = "VersionStamp";
		}
	}
}
