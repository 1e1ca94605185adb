namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the RecordLockList.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class RecordLockList
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "RecordLockList";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.Display_or_Table_Name, Field.UserGUID, Field.User_Name, Field.First_Name, Field.Last_Name, Field.Open_Date, Field.Open_Time };
	
		/// <summary>
		/// Eight column names. Open_Date and Open_Time are separate columns here, while
		/// RecordLocking has only Open_Time. The user name columns exist only in this class.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Display_or_Table_Name = "Display_or_Table_Name";
			public const string UserGUID = "UserGUID";
			public const string User_Name = "User_Name";
			public const string First_Name = "First_Name";
			public const string Last_Name = "Last_Name";
			public const string Open_Date = "Open_Date";
			public const string Open_Time = "Open_Time";
		}
	}
}
